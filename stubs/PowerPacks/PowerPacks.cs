// Stand-in for the Visual Basic Power Packs shapes (ShapeContainer and OvalShape), which no
// registry serves. It holds only the members the program uses: a container control that paints
// the oval shapes added to it, filled with their fill colour.
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    public enum FillStyle { Transparent, Solid }

    public enum FillGradientStyle { None, Horizontal, Vertical, Central, ForwardDiagonal, BackwardDiagonal }

    /// <summary>A shape drawn by the container it belongs to.</summary>
    public abstract class Shape
    {
        internal ShapeContainer Container;
        Point location;
        Size size;

        public string Name { get; set; }
        public Point Location { get { return location; } set { location = value; Repaint(); } }
        public Size Size { get { return size; } set { size = value; Repaint(); } }

        protected void Repaint() { if (Container != null) Container.Invalidate(); }

        internal abstract void Draw(Graphics graphics);
    }

    public class OvalShape : Shape
    {
        Color fillColor = Color.Transparent;

        public Color FillColor { get { return fillColor; } set { fillColor = value; Repaint(); } }
        public Color FillGradientColor { get; set; }
        public FillGradientStyle FillGradientStyle { get; set; }
        public FillStyle FillStyle { get; set; }

        internal override void Draw(Graphics graphics)
        {
            var bounds = new Rectangle(Location, Size);
            if (FillStyle == FillStyle.Solid)
                using (var brush = new SolidBrush(FillColor)) graphics.FillEllipse(brush, bounds);
            graphics.DrawEllipse(Pens.Black, bounds);
        }
    }

    /// <summary>The shapes of one container, drawn in the order they were added.</summary>
    public class ShapeCollection : List<Shape>
    {
        readonly ShapeContainer owner;

        internal ShapeCollection(ShapeContainer owner) { this.owner = owner; }

        public new void AddRange(IEnumerable<Shape> shapes)
        {
            foreach (var shape in shapes) { shape.Container = owner; Add(shape); }
            owner.Invalidate();
        }
    }

    public class ShapeContainer : UserControl
    {
        public ShapeContainer()
        {
            Shapes = new ShapeCollection(this);
            DoubleBuffered = true;
        }

        public ShapeCollection Shapes { get; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (var shape in Shapes) shape.Draw(e.Graphics);
        }
    }
}
