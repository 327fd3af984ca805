using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using PelroVia.Assist;
using PelroVia.Utils;

namespace TSTLib.Basic.CoordinateDataOp.Conversion
{
    /// <summary>
    /// Asks for one or more column orders of the five coordinate columns. OK accepts only orders
    /// that hold each column once; Cancel changes nothing.
    /// </summary>
    public class CoordOrderFrm : Form
    {
        private readonly List<ComboBox[]> rows = new List<ComboBox[]>();

        protected CoordOrderFrm(string name, params string[] rowLabelKeys)
        {
            Name = name;
            Text = Config.LanguageMap.GetValue(name, name);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = MinimizeBox = false;
            ClientSize = new Size(530, 50 + 35 * rowLabelKeys.Length);
            for (int r = 0; r < rowLabelKeys.Length; r++)
            {
                Controls.Add(new Label { Text = Config.LanguageMap.GetValue(rowLabelKeys[r], ""), Location = new Point(10, 15 + 35 * r), AutoSize = true });
                ComboBox[] boxes = new ComboBox[CoordConverHandle.Columns.Length];
                for (int c = 0; c < boxes.Length; c++)
                {
                    boxes[c] = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Location = new Point(100 + 84 * c, 12 + 35 * r), Width = 80 };
                    boxes[c].Items.AddRange(CoordConverHandle.Columns);
                    boxes[c].SelectedIndex = c;
                    Controls.Add(boxes[c]);
                }
                rows.Add(boxes);
            }
            Button ok = new Button { Name = "OK_Btn", Text = Config.LanguageMap.GetValue("OK_Btn", "OK"), Location = new Point(350, ClientSize.Height - 33) };
            Button cancel = new Button { Name = "Cancel_Btn", Text = Config.LanguageMap.GetValue("Cancel_Btn", "Cancel"), Location = new Point(440, ClientSize.Height - 33), DialogResult = DialogResult.Cancel };
            ok.Click += OK_Btn_Click;
            Controls.Add(ok);
            Controls.Add(cancel);
            AcceptButton = ok;
            CancelButton = cancel;
        }

        /// <summary>
        /// The order of row r as a format, for example "PointName,N,E,Z,Code".
        /// </summary>
        protected string Order(int r)
        {
            string[] names = new string[rows[r].Length];
            for (int c = 0; c < names.Length; c++)
            {
                names[c] = (string)rows[r][c].SelectedItem;
            }
            return string.Join(",", names);
        }

        private void OK_Btn_Click(object sender, EventArgs e)
        {
            for (int r = 0; r < rows.Count; r++)
            {
                if (new HashSet<string>(Order(r).Split(',')).Count != CoordConverHandle.Columns.Length)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("CoordOrderHint", ""));
                    return;
                }
            }
            DialogResult = DialogResult.OK;
            Close();
        }
    }

    /// <summary>
    /// Column order of the text rows saved as a PTS file.
    /// </summary>
    public class WritePTSConfigFrm : CoordOrderFrm
    {
        public WritePTSConfigFrm() : base("WritePTSConfigFrm", "FromOrder_Label") { }

        public string coordOrder { get { return Order(0); } }
    }

    /// <summary>
    /// The order of the text rows and the order to convert them to.
    /// </summary>
    public class CoordConverFrm : CoordOrderFrm
    {
        public CoordConverFrm() : base("CoordConverFrm", "FromOrder_Label", "ToOrder_Label") { }

        public string fromStr { get { return Order(0); } }

        public string toStr { get { return Order(1); } }
    }
}

namespace TSTLib.Basic.CoordinateDataOp.Export
{
    using TSTLib.Basic.CoordinateDataOp.Conversion;

    /// <summary>
    /// Column order of the text rows exported to CASS.
    /// </summary>
    public class CoordData2CASSFrm : CoordOrderFrm
    {
        public CoordData2CASSFrm() : base("CoordData2CASSFrm", "FromOrder_Label") { }

        public string fromStr { get { return Order(0); } }
    }

    /// <summary>
    /// Column order of the text rows exported to DXF.
    /// </summary>
    public class CoordData2DXFFrm : CoordOrderFrm
    {
        public CoordData2DXFFrm() : base("CoordData2DXFFrm", "FromOrder_Label") { }

        public string fromStr { get { return Order(0); } }
    }
}
