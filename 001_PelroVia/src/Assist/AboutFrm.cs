/*
 * Fills the about dialog's labels and button with localized text, looked up in Config.LanguageMap
 * by each control's Name, and appends Config.AppVersion to the software-name label; the OK button
 * closes the form.
 */
using System;
using System.Windows.Forms;
using PelroVia.Utils;

namespace PelroVia.Assist
{
    public partial class AboutFrm : Form
    {
        public AboutFrm()
        {
            InitializeComponent();
            // Every direct child control, the OK button included, takes its Text from the map
            // entry named after it.
            Control.ControlCollection contrs = this.Controls;
            string str;
            foreach(Control con in contrs)
            {
                str = Config.LanguageMap.GetValue(con.Name);
                if(con.Name.Equals("SoftwareName"))
                {
                    str += Config.AppVersion;
                }
                con.Text = str;
            }
        }

        private void button1_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
