/*
 * A Button that paints all of itself. On each paint it clears to BackColor, or to the system
 * control colour when disabled, fills a square image area at the left, and centres Image in it at
 * its own size. It then draws a title line and an optional sub line, centred together vertically,
 * in the space to the right. Every property setter calls Invalidate, so any change is repainted at
 * once.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Common_Tasks.Controls
{
    /// <summary>
    /// A flat tile button: its Image on a square of ImageAreaColor at the left, TitleText in the
    /// button's Font and ForeColor, and below it SubText in SubTextFont and SubTextForeColor.
    /// </summary>
    public class MainMenuButton : Button
    {
        private string _TitleText = string.Empty;
        private string _SubText = string.Empty;
        private Font _SubTextFont;
        private Color _SubTextForeColor = Color.White;
        private Color _ImageAreaColor = Color.Transparent;

        public MainMenuButton()
        {
            FlatStyle = FlatStyle.Flat;
            FlatAppearance.BorderSize = 0;
            // With UserPaint and AllPaintingInWmPaint, OnPaint below does all the drawing and
            // background erasing is skipped; OptimizedDoubleBuffer stops the repaint from
            // flickering.
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public string TitleText
        {
            get { return _TitleText; }
            // Null is stored as empty, so the measuring and drawing in OnPaint never meet a null
            // string.
            set { _TitleText = value ?? string.Empty; Invalidate(); }
        }

        public string SubText
        {
            get { return _SubText; }
            set { _SubText = value ?? string.Empty; Invalidate(); }
        }

        public Font SubTextFont
        {
            // With no font of its own this returns the button's Font, so setting null reverts to
            // it.
            get { return _SubTextFont ?? Font; }
            set { _SubTextFont = value; Invalidate(); }
        }

        public Color SubTextForeColor
        {
            get { return _SubTextForeColor; }
            set { _SubTextForeColor = value; Invalidate(); }
        }

        public Color ImageAreaColor
        {
            get { return _ImageAreaColor; }
            set { _ImageAreaColor = value; Invalidate(); }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics G = e.Graphics;
            G.Clear(Enabled ? BackColor : SystemColors.Control);

            // The image area is a square as high as the button.
            Rectangle ImageArea = new Rectangle(0, 0, Math.Min(Height, Width), Height);
            using (Brush Fill = new SolidBrush(ImageAreaColor))
                G.FillRectangle(Fill, ImageArea);
            // The image keeps its own size. One larger than the area gets a negative offset and
            // spills past the square rather than being scaled.
            if (Image != null)
                G.DrawImage(Image, ImageArea.X + (ImageArea.Width - Image.Width) / 2, ImageArea.Y + (ImageArea.Height - Image.Height) / 2, Image.Width, Image.Height);

            // Text starts 4 pixels right of the image area and keeps 2 pixels clear at the right
            // edge. Math.Max stops the width going negative when the button is narrower than the
            // image area plus 6.
            Rectangle TextArea = new Rectangle(ImageArea.Right + 4, 0, Math.Max(0, Width - ImageArea.Right - 6), Height);
            Size Title = TextRenderer.MeasureText(G, TitleText, Font);
            Size Sub = SubText.Length > 0 ? TextRenderer.MeasureText(G, SubText, SubTextFont) : Size.Empty;
            // Both lines are centred as one block. Example: Height 60, title 20 and sub 15 give
            // (60-20-15)/2 = 12, so the title sits at 12 and the sub line at 32. Text taller than
            // the button is clamped to start at 0.
            int Top = Math.Max(0, (Height - Title.Height - Sub.Height) / 2);

            TextFormatFlags Flags = TextFormatFlags.Left | TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine;
            TextRenderer.DrawText(G, TitleText, Font, new Rectangle(TextArea.X, Top, TextArea.Width, Title.Height), ForeColor, Flags);
            // Sub.Height is zero only when SubText is empty, and then no second line is drawn.
            if (Sub.Height > 0)
                TextRenderer.DrawText(G, SubText, SubTextFont, new Rectangle(TextArea.X, Top + Title.Height, TextArea.Width, Sub.Height), SubTextForeColor, Flags);

            // The focus rectangle is drawn only when the button has focus and Windows is showing
            // keyboard cues.
            if (Focused && ShowFocusCues)
                ControlPaint.DrawFocusRectangle(G, ClientRectangle);
        }
    }
}
