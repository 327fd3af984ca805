// Stand-in for the two Visual Basic PowerPacks shapes that CurrentHorLineFrm draws (the PowerPacks
// library can't be had on this machine). Like the real container, it covers none of the form's
// controls: it stays hidden and draws its line shapes on its parent's surface.
using System;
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
        public readonly List<Shape> Shapes = new List<Shape>();

        public ShapeContainer()
        {
            Visible = false;
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            if (Parent != null)
            {
                Parent.Paint += (sender, pe) => Shapes.ForEach(s => s.Draw(pe.Graphics));
            }
        }
    }
}
