using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Common_Tasks
{
    public class TabletMode
    {
        /// <summary>
        /// How much larger fonts, controls and their spacing become on a touch screen.
        /// </summary>
        public const float ScaleFactor = 1.5F;

        /// <summary>
        /// Enlarges a form for touch use: every control's font, size and position, and the grids'
        /// row and header heights, grow by ScaleFactor. The form is kept within the screen's
        /// working area. Called from the forms' Load when Settings.TabletMode (or the caller's
        /// EnforceTabletMode) is on.
        /// </summary>
        public static void ResizeControls(Form Value)
        {
            try
            {
                // Fonts are read before any is changed: a control that takes its parent's font
                // would otherwise grow twice.
                Dictionary<Control, Font> Fonts = new Dictionary<Control, Font>();
                CollectFonts(Value, Fonts);

                Value.SuspendLayout();
                try
                {
                    // With AutoScaleMode.Font a larger form font would scale the layout a second
                    // time.
                    Value.AutoScaleMode = AutoScaleMode.None;
                    Value.Scale(new SizeF(ScaleFactor, ScaleFactor));

                    foreach (KeyValuePair<Control, Font> Item in Fonts)
                    {
                        Item.Key.Font = Enlarge(Item.Value);
                        if (Item.Key is System.Windows.Forms.DataGridView) ResizeGrid((System.Windows.Forms.DataGridView)Item.Key);
                    }

                    Rectangle Area = Screen.FromControl(Value).WorkingArea;
                    Value.Size = new Size(Math.Min(Value.Width, Area.Width), Math.Min(Value.Height, Area.Height));
                }
                finally
                {
                    Value.ResumeLayout(true);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "TabletMode.ResizeControls"), ex);
            }
        }

        private static void CollectFonts(Control Value, Dictionary<Control, Font> Fonts)
        {
            Fonts[Value] = Value.Font;
            foreach (Control Child in Value.Controls)
                CollectFonts(Child, Fonts);
        }

        private static Font Enlarge(Font Value)
        {
            return new Font(Value.FontFamily, Value.Size * ScaleFactor, Value.Style, Value.Unit, Value.GdiCharSet, Value.GdiVerticalFont);
        }

        private static void ResizeGrid(System.Windows.Forms.DataGridView Grid)
        {
            List<DataGridViewCellStyle> Styles = new List<DataGridViewCellStyle> { Grid.DefaultCellStyle, Grid.ColumnHeadersDefaultCellStyle, Grid.RowHeadersDefaultCellStyle, Grid.RowsDefaultCellStyle, Grid.AlternatingRowsDefaultCellStyle };
            foreach (DataGridViewColumn Column in Grid.Columns)
                Styles.Add(Column.DefaultCellStyle);

            // Styles without a font of their own take the grid's, which is already enlarged. A
            // style object shared by several places is enlarged once.
            List<DataGridViewCellStyle> Done = new List<DataGridViewCellStyle>();
            foreach (DataGridViewCellStyle Style in Styles)
            {
                if (Style == null || Style.Font == null || Done.Exists(Item => ReferenceEquals(Item, Style))) continue;
                Style.Font = Enlarge(Style.Font);
                Done.Add(Style);
            }

            Grid.RowTemplate.Height = (int)(Grid.RowTemplate.Height * ScaleFactor);
            if (Grid.ColumnHeadersHeightSizeMode != DataGridViewColumnHeadersHeightSizeMode.AutoSize)
                Grid.ColumnHeadersHeight = (int)(Grid.ColumnHeadersHeight * ScaleFactor);
            if (Grid.AutoSizeRowsMode == DataGridViewAutoSizeRowsMode.None)
                foreach (DataGridViewRow Row in Grid.Rows)
                    Row.Height = Grid.RowTemplate.Height;
        }
    }
}
