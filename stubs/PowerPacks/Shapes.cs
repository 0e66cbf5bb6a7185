// Stand-in for the VB PowerPacks shapes (ShapeContainer, Shape, RectangleShape, BackStyle):
// only the members the designers use. Shapes paint themselves on their ShapeContainer.
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    public enum BackStyle { Transparent = 0, Opaque = 1 }

    public abstract class Shape : Component
    {
        Point location;
        Size size = new Size(75, 23);

        public string Name { get; set; }
        public ShapeContainer Parent { get; internal set; }
        public AnchorStyles Anchor { get; set; } = AnchorStyles.Top | AnchorStyles.Left;
        public Point Location { get => location; set { location = value; Parent?.Invalidate(); } }
        public Size Size { get => size; set { size = value; Parent?.Invalidate(); } }
        public Rectangle Bounds => new Rectangle(location, size);

        protected internal abstract void Draw(Graphics g);

        // Keeps the shape's anchored edges at the same distance when the container is resized.
        internal void Reanchor(int dx, int dy)
        {
            Rectangle b = Bounds;
            if ((Anchor & AnchorStyles.Right) != 0) { if ((Anchor & AnchorStyles.Left) != 0) b.Width += dx; else b.X += dx; }
            else if ((Anchor & AnchorStyles.Left) == 0) b.X += dx / 2;
            if ((Anchor & AnchorStyles.Bottom) != 0) { if ((Anchor & AnchorStyles.Top) != 0) b.Height += dy; else b.Y += dy; }
            else if ((Anchor & AnchorStyles.Top) == 0) b.Y += dy / 2;
            location = b.Location;
            size = b.Size;
        }
    }

    public class RectangleShape : Shape
    {
        Color backColor = SystemColors.Control;
        BackStyle backStyle = BackStyle.Transparent;

        public Color BackColor { get => backColor; set { backColor = value; Parent?.Invalidate(); } }
        public BackStyle BackStyle { get => backStyle; set { backStyle = value; Parent?.Invalidate(); } }
        /// <summary>
        /// Unlike BackColor, a new border color doesn't repaint the container in this stub, whereas
        /// the PowerPacks shape redraws when its appearance properties change.
        /// </summary>
        public Color BorderColor { get; set; } = SystemColors.WindowText;

        /// <summary>
        /// Draws just a one-pixel border and an optional solid fill, while the PowerPacks
        /// RectangleShape also has border width and style, fill patterns and gradients, and rounded
        /// corners.
        /// </summary>
        protected internal override void Draw(Graphics g)
        {
            Rectangle r = Bounds;
            if (backStyle == BackStyle.Opaque)
                using (var brush = new SolidBrush(backColor)) g.FillRectangle(brush, r);
            using (var pen = new Pen(BorderColor)) g.DrawRectangle(pen, r);
        }
    }

    public class ShapeCollection : IEnumerable<Shape>
    {
        readonly List<Shape> shapes = new List<Shape>();
        readonly ShapeContainer owner;

        internal ShapeCollection(ShapeContainer owner) { this.owner = owner; }

        public int Count => shapes.Count;
        public Shape this[int index] => shapes[index];

        public void Add(Shape shape)
        {
            shape.Parent = owner;
            shapes.Add(shape);
            owner.Invalidate();
        }

        public void AddRange(Shape[] shapes)
        {
            foreach (Shape s in shapes) Add(s);
        }

        public IEnumerator<Shape> GetEnumerator() => shapes.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => shapes.GetEnumerator();
    }

    public class ShapeContainer : UserControl
    {
        Size lastSize;

        public ShapeContainer()
        {
            Shapes = new ShapeCollection(this);
            Dock = DockStyle.Fill;
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public ShapeCollection Shapes { get; }

        protected override void OnParentChanged(System.EventArgs e)
        {
            lastSize = Size;
            base.OnParentChanged(e);
        }

        protected override void OnResize(System.EventArgs e)
        {
            // Shapes follow their anchors only once the container sits on its form.
            if (Parent != null && lastSize != Size)
                foreach (Shape s in Shapes) s.Reanchor(Width - lastSize.Width, Height - lastSize.Height);
            lastSize = Size;
            base.OnResize(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            // The designers list the foremost shape first, so paint from the back.
            for (int i = Shapes.Count - 1; i >= 0; i--) Shapes[i].Draw(e.Graphics);
        }
    }
}
