/*
 * Widens a ComboBox's drop-down list so its longest entry fits. It measures each display string
 * with the control's own font and Graphics, and adds the vertical scrollbar width when the item
 * count exceeds MaxDropDownItems. The largest result goes to DropDownWidth, which never drops
 * below the control's current Width. Strings come from a DataTable's DisplayMember column, from a
 * list of string pairs, or from Items, in that order of preference.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Common_Tasks
{
    public class ComboBoxHelpers
    {
        public static void AdjustWidthComboBox_DropDown(ComboBox sender)
        {
            int width = sender.Width;
            Graphics g = sender.CreateGraphics();
            Font font = sender.Font;

            //checks if a scrollbar will be displayed.
            //If yes, then get its width to adjust the size of the drop down list.
            int vertScrollBarWidth =
                (sender.Items.Count > sender.MaxDropDownItems) ? SystemInformation.VerticalScrollBarWidth : 0;

            int newWidth;

            if (sender.DataSource != null && sender.DataSource.GetType() == typeof(DataTable))
            {
                foreach (DataRow row in ((DataTable)sender.DataSource).Rows)
                {
                    var parts = row[sender.DisplayMember].ToString();
                    SizeF s = g.MeasureString(parts, font);

                    newWidth = (int)s.Width + vertScrollBarWidth;
                    if (width < newWidth)
                    {
                        // Only this DataTable branch adds 30 pixels of padding. With Width 120, a
                        // 140-pixel string and a 17-pixel scrollbar, newWidth is 157 and width
                        // becomes 187, while the other branches would set 157.
                        width = newWidth + 30;
                    }
                }
            }
            else if (sender.DataSource != null && sender.DataSource.GetType().FullName.Contains("KeyValuePair"))
            {
                // The cast needs the DataSource to be exactly a List of string-to-string pairs,
                // and only each pair's Value is measured, not its Key.
                foreach (KeyValuePair<string, string> part in (List<KeyValuePair<string, string>>)sender.DataSource)
                {
                    SizeF s = g.MeasureString(part.Value, font);

                    newWidth = (int)s.Width + vertScrollBarWidth;
                    if (width < newWidth)
                    {
                        width = newWidth;
                    }
                }
            }
            else
            {
                // Every item must be a string, otherwise the foreach cast throws.
                foreach (string part in sender.Items)
                {
                    SizeF s = g.MeasureString(part, font);

                    newWidth = (int)s.Width + vertScrollBarWidth;
                    if (width < newWidth)
                    {
                        width = newWidth;
                    }
                }
            }
            sender.DropDownWidth = width;
        }
    }
}
