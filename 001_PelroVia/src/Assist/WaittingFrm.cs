/*
 * Shows a small dialog without a control box; its label shows the given hint, or a built-in
 * waiting message when the hint is null or whitespace.
 */
using System.Windows.Forms;
using PelroVia.Utils;

namespace PelroVia.Assist
{
    public partial class WaittingFrm : Form
    {
        public WaittingFrm(string hintStr)
        {
            InitializeComponent();
            if(StringUtil.IsStringEmpty(hintStr))
            {
                this.label1.Text = "操作正在努力进行，请耐心等待...";
            }else
            {
                this.label1.Text = hintStr;
            }
            
        }
    }
}
