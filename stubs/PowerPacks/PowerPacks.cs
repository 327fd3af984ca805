// Stand-in for the two Visual Basic PowerPacks shapes that CurrentHorLineFrm draws (the PowerPacks
// library can't be had on this machine): a container control that paints its line shapes.
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    public abstract class Shape
    {
        public string Name { get; set; }

        internal abstract void Draw(Graphics g);
    }

    public class LineShape : Shape
    {
        public int X1 { get; set; }
        public int X2 { get; set; }
        public int Y1 { get; set; }
        public int Y2 { get; set; }

        internal override void Draw(Graphics g)
        {
            g.DrawLine(SystemPens.ControlDark, X1, Y1, X2, Y2);
        }
    }

    public class ShapeContainer : UserControl
    {
        public readonly ShapeCollection Shapes;

        public ShapeContainer()
        {
            Shapes = new ShapeCollection(this);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (Shape s in Shapes)
            {
                s.Draw(e.Graphics);
            }
        }
    }

    public class ShapeCollection : List<Shape>
    {
        private readonly Control owner;

        internal ShapeCollection(Control owner)
        {
            this.owner = owner;
        }

        public new void AddRange(IEnumerable<Shape> shapes)
        {
            base.AddRange(shapes);
            owner.Invalidate();
        }
    }
}
