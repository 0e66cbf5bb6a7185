using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace Common_Tasks.Events
{
    /// <summary>
    /// Handlers the screens wire to search and scan boxes with AddHandler (Click and Leave).
    /// </summary>
    public class TextBox_Events
    {
        /// <summary>
        /// Colour of a box left holding text, so a search in force can be seen.
        /// </summary>
        public static readonly Color SearchColour = Color.LightYellow;

        /// <summary>
        /// Selects the whole text, so what is typed or scanned next replaces it.
        /// </summary>
        public static void Enter(object sender, EventArgs e)
        {
            TextBoxBase Box = sender as TextBoxBase;
            if (Box == null) return;

            Box.SelectAll();
        }

        /// <summary>
        /// Colours the box while it holds text and gives it back the normal colour when empty.
        /// </summary>
        public static void Leave(object sender, EventArgs e)
        {
            TextBoxBase Box = sender as TextBoxBase;
            if (Box == null) return;

            Box.BackColor = Box.Text.Trim().Length > 0 ? SearchColour : SystemColors.Window;
        }
    }

    /// <summary>
    /// Handlers the screens wire to NumericUpDown boxes with AddHandler (Click and Leave).
    /// </summary>
    public class NumberBox_Events
    {
        /// <summary>
        /// Selects the whole number, so what is typed next replaces it.
        /// </summary>
        public static void Enter(object sender, EventArgs e)
        {
            NumericUpDown Box = sender as NumericUpDown;
            if (Box == null) return;

            Box.Select(0, Box.Text.Length);
        }

        /// <summary>
        /// A box left empty shows its value again.
        /// </summary>
        public static void Leave(object sender, EventArgs e)
        {
            NumericUpDown Box = sender as NumericUpDown;
            if (Box == null) return;

            if (Box.Text.Trim().Length == 0)
                Box.Text = Box.Value.ToString((Box.ThousandsSeparator ? "N" : "F") + Box.DecimalPlaces, CultureInfo.CurrentCulture);
        }
    }
}
