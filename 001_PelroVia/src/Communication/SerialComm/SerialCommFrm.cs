/*
 * Modal dialog that collects serial port settings. Its labels come from Config.LanguageMap, and
 * its choices come from the ports present, fixed lists of baud rates, data bits and stop bits, and
 * a parity list parsed from a localized string. On OK the fields are checked in order. When all
 * checks pass, the values are copied into comParam and the dialog ends with DialogResult.OK, the
 * result BasicMainForm.ShowSerialFrm looks for before taking comParam.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.IO.Ports;

using PelroVia.Utils;
using PelroVia.Assist;

namespace PelroVia.Communication.SerialComm
{
    public class SerialCommFrm : Form
    {
        /// <summary>
        /// Replaced by a new instance at the start of every OK click and filled only when all
        /// checks pass; read it only after DialogResult.OK.
        /// </summary>
        public SerialParamTO comParam;
        /// <summary>
        /// Maps each parity name shown in the combo to its code string, which OK parses as a byte;
        /// rebuilt by SetParityControl.
        /// </summary>
        private Dictionary<string, string> parity_map = new Dictionary<string, string>();

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Label PortLabel;
        private System.Windows.Forms.ComboBox COMPort_cb;
        private System.Windows.Forms.Label BaudratesLabel;
        private System.Windows.Forms.ComboBox BaudratesComboBox;
        private System.Windows.Forms.Label ParityLabel;
        private System.Windows.Forms.ComboBox ParityComboBox;
        private System.Windows.Forms.Label DataBitLabel;
        private System.Windows.Forms.Label StopBitLabel;
        private System.Windows.Forms.Button OK_Btn;
        private System.Windows.Forms.Button Cancel_Btn;
        private System.Windows.Forms.ComboBox DataBit_cb;
        private System.Windows.Forms.ComboBox StopBit_cb;

        #region Constructs

        public SerialCommFrm()
        {
            InitializeComponent();

            InitControlsLabelLanguage();
            InitControlsValue();
        }

        public SerialCommFrm(SerialParamTO comParam)
        {
            InitializeComponent();

            InitControlsLabelLanguage();
            InitControlsValue();

            // Only port and baud rate are prefilled from earlier settings; data bits, stop bits
            // and parity keep the defaults set just above.
            if (comParam != null)
            {
                COMPort_cb.Text = comParam.PortName;
                BaudratesComboBox.Text = comParam.Baudrates + "";

            }
        }
        #endregion

        #region Init Controls Value

        /// <summary>
        /// Texts are looked up under fixed keys; a missing key shows "none".
        /// </summary>
        private void InitControlsLabelLanguage()
        {
            this.Text = Config.LanguageMap.GetValue("SerialCommFrm", "none");

            this.PortLabel.Text = Config.LanguageMap.GetValue("Port_Label", "none");
            this.BaudratesLabel.Text = Config.LanguageMap.GetValue("Baudrates_Label", "none");
            this.DataBitLabel.Text = Config.LanguageMap.GetValue("DataBit_Label", "none");
            this.StopBitLabel.Text = Config.LanguageMap.GetValue("StopBit_Label", "none");
            this.ParityLabel.Text = Config.LanguageMap.GetValue("Parity_Label", "none");

            this.OK_Btn.Text = Config.LanguageMap.GetValue("OK_Btn", "none");
            this.Cancel_Btn.Text = Config.LanguageMap.GetValue("Cancel_Btn", "none");
        }

        private void InitControlsValue()
        {
            SetPortControl();
            SetBaudrateControl();
            SetDataBitControl();
            SetStopBitControl();
            SetParityControl();
        }

        #region SetControls
        /// <summary>
        /// Lists the ports present now and selects the first; with none the combo stays empty and
        /// OK refuses with PortNullHint.
        /// </summary>
        private void SetPortControl()
        {
            string[] ports = SerialPort.GetPortNames();

            if (COMPort_cb.Items != null)
            {
                COMPort_cb.Items.Clear();
            }

            if (ports != null && ports.Length > 0)
            {
                COMPort_cb.Items.AddRange(ports);
                COMPort_cb.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// Index 5 selects "9600" as the default. This combo is editable; typed text that does not
        /// parse as an integer is refused when OK is pressed.
        /// </summary>
        private void SetBaudrateControl()
        {
            string[] baudRate = new string[] {
                "300", "600", "1200", "2400","4800","9600",
                "19200","38400","57600","115200","230400"
            };
            BaudratesComboBox.Items.Clear();
            BaudratesComboBox.Items.AddRange(baudRate);
            BaudratesComboBox.SelectedIndex = 5;

        }

        private void SetDataBitControl()
        {
            string[] dataBits = new string[] { "7", "8" };
            DataBit_cb.Items.Clear();
            DataBit_cb.Items.AddRange(dataBits);
            // Index 1 makes 8 data bits the default.
            DataBit_cb.SelectedIndex = 1;
        }

        /// <summary>
        /// Parses Parity_ComboBox as name:code pairs separated by ';'. Every section must contain
        /// ':' because ns[1] is read unchecked, and names must differ because Dictionary.Add
        /// refuses a duplicate. For "A:0;B:1" the combo lists A and B, parity_map holds A to "0"
        /// and B to "1", and the text starts as A.
        /// </summary>
        private void SetParityControl()
        {
            parity_map = new Dictionary<string, string>();

            string[] parities = null;
            string parityTag = Config.LanguageMap.GetValue("Parity_ComboBox", "");
            // 无:0;奇:1;偶:2
            string[] secs = parityTag.Split(';');
            List<string> items = new List<string>();
            foreach (string sec in secs)
            {
                string[] ns = sec.Split(':');
                items.Add(ns[0]);
                parity_map.Add(ns[0], ns[1]);
            }

            parities = items.ToArray();

            ParityComboBox.Text = parities[0];

            ParityComboBox.Items.Clear();
            ParityComboBox.Items.AddRange(parities);
        }

        private void SetStopBitControl()
        {
            string[] stopBits = new string[] { "1", "2" };
            StopBit_cb.Items.Clear();
            StopBit_cb.Items.AddRange(stopBits);
            // Index 0 makes one stop bit the default.
            StopBit_cb.SelectedIndex = 0;
        }      

        #endregion



        #endregion

        #region Events
        /// <summary>
        /// Rereads the port names each time the list opens, so ports attached after the dialog
        /// opened can be chosen.
        /// </summary>
        private void PortComboBox_DropDown(object sender, EventArgs e)
        {
            string[] ports = SerialPort.GetPortNames();
            COMPort_cb.Items.Clear();
            COMPort_cb.Items.AddRange(ports);
        }

        /// <summary>
        /// Checks the fields in order and stops at the first empty or unusable one, showing its
        /// hint and keeping the dialog open: the baud rate must parse as a number, and the parity
        /// text must be one of the parity_map names.
        /// </summary>
        private void OK_Btn_Click(object sender, EventArgs e)
        {
            comParam = new SerialParamTO();
            if (StringUtil.IsStringEmpty(COMPort_cb.Text))
            {
                MessageBox.Show(Config.LanguageMap.GetValue("PortNullHint", ""));
                return;
            }

            int baudrate;
            // The text is trimmed first, so " 9600 " gives 9600, while "fast" or an empty field
            // shows BaudrateNullHint.
            if (!Int32.TryParse(BaudratesComboBox.Text.Trim(), out baudrate))
            {
                MessageBox.Show(Config.LanguageMap.GetValue("BaudrateNullHint", ""));
                return;
            }

            if (StringUtil.IsStringEmpty(DataBit_cb.Text))
            {
                MessageBox.Show(Config.LanguageMap.GetValue("DataBitNullHint", ""));
                return;
            }

            // A parity name not in the list gets the same hint as an empty one.
            string parityCode;
            if (!parity_map.TryGetValue(ParityComboBox.Text.Trim(), out parityCode))
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ParityNullHint", ""));
                return;
            }
            if (StringUtil.IsStringEmpty(StopBit_cb.Text))
            {
                MessageBox.Show(Config.LanguageMap.GetValue("StopBitNullHint", ""));
                return;
            }

            comParam.PortName = COMPort_cb.Text.Trim();
            comParam.Baudrates = baudrate;

            // The code stored for the chosen name is parsed, so with "A:0;B:1" choosing B stores
            // Parity 1.
            comParam.Parity = byte.Parse(parityCode);

            // These combos are drop-down lists filled with "7"/"8" and "1"/"2", and the checks
            // above rule out empty text, so both values parse.
            comParam.Databit = byte.Parse(DataBit_cb.Text.Trim());
            comParam.Stopbit = byte.Parse(StopBit_cb.Text.Trim());

            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void Cancel_Btn_Click(object sender, EventArgs e)
        {
            // The caller keeps its settings; comParam may still hold the object made by a refused
            // OK click.
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The baud rate and parity combos keep the editable DropDown style, which lets a typed
        /// baud rate reach the parse in OK; the other combos are drop-down lists. The port combo's
        /// DropDown event is hooked to refresh the port list.
        /// </summary>
        private void InitializeComponent()
        {
            this.PortLabel = new System.Windows.Forms.Label();
            this.COMPort_cb = new System.Windows.Forms.ComboBox();
            this.BaudratesLabel = new System.Windows.Forms.Label();
            this.BaudratesComboBox = new System.Windows.Forms.ComboBox();
            this.ParityLabel = new System.Windows.Forms.Label();
            this.ParityComboBox = new System.Windows.Forms.ComboBox();
            this.DataBitLabel = new System.Windows.Forms.Label();
            this.StopBitLabel = new System.Windows.Forms.Label();
            this.OK_Btn = new System.Windows.Forms.Button();
            this.Cancel_Btn = new System.Windows.Forms.Button();
            this.DataBit_cb = new System.Windows.Forms.ComboBox();
            this.StopBit_cb = new System.Windows.Forms.ComboBox();
            this.SuspendLayout();
            // 
            // PortLabel
            // 
            this.PortLabel.AutoSize = true;
            this.PortLabel.Location = new System.Drawing.Point(35, 28);
            this.PortLabel.Name = "PortLabel";
            this.PortLabel.Size = new System.Drawing.Size(29, 12);
            this.PortLabel.TabIndex = 0;
            this.PortLabel.Text = "Port";
            // 
            // COMPort_cb
            // 
            this.COMPort_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.COMPort_cb.FormattingEnabled = true;
            this.COMPort_cb.Location = new System.Drawing.Point(107, 24);
            this.COMPort_cb.Name = "COMPort_cb";
            this.COMPort_cb.Size = new System.Drawing.Size(148, 20);
            this.COMPort_cb.TabIndex = 1;
            this.COMPort_cb.DropDown += new System.EventHandler(this.PortComboBox_DropDown);
            // 
            // BaudratesLabel
            // 
            this.BaudratesLabel.AutoSize = true;
            this.BaudratesLabel.Location = new System.Drawing.Point(33, 66);
            this.BaudratesLabel.Name = "BaudratesLabel";
            this.BaudratesLabel.Size = new System.Drawing.Size(59, 12);
            this.BaudratesLabel.TabIndex = 2;
            this.BaudratesLabel.Text = "Baudrates";
            // 
            // BaudratesComboBox
            // 
            this.BaudratesComboBox.FormattingEnabled = true;
            this.BaudratesComboBox.Location = new System.Drawing.Point(107, 62);
            this.BaudratesComboBox.Name = "BaudratesComboBox";
            this.BaudratesComboBox.Size = new System.Drawing.Size(148, 20);
            this.BaudratesComboBox.TabIndex = 3;
            // 
            // ParityLabel
            // 
            this.ParityLabel.AutoSize = true;
            this.ParityLabel.Location = new System.Drawing.Point(33, 188);
            this.ParityLabel.Name = "ParityLabel";
            this.ParityLabel.Size = new System.Drawing.Size(41, 12);
            this.ParityLabel.TabIndex = 4;
            this.ParityLabel.Text = "Parity";
            // 
            // ParityComboBox
            // 
            this.ParityComboBox.FormattingEnabled = true;
            this.ParityComboBox.Location = new System.Drawing.Point(105, 185);
            this.ParityComboBox.Name = "ParityComboBox";
            this.ParityComboBox.Size = new System.Drawing.Size(148, 20);
            this.ParityComboBox.TabIndex = 5;
            // 
            // DataBitLabel
            // 
            this.DataBitLabel.AutoSize = true;
            this.DataBitLabel.Location = new System.Drawing.Point(33, 106);
            this.DataBitLabel.Name = "DataBitLabel";
            this.DataBitLabel.Size = new System.Drawing.Size(47, 12);
            this.DataBitLabel.TabIndex = 6;
            this.DataBitLabel.Text = "DataBit";
            // 
            // StopBitLabel
            // 
            this.StopBitLabel.AutoSize = true;
            this.StopBitLabel.Location = new System.Drawing.Point(33, 148);
            this.StopBitLabel.Name = "StopBitLabel";
            this.StopBitLabel.Size = new System.Drawing.Size(47, 12);
            this.StopBitLabel.TabIndex = 8;
            this.StopBitLabel.Text = "StopBit";
            // 
            // OK_Btn
            // 
            this.OK_Btn.Location = new System.Drawing.Point(51, 238);
            this.OK_Btn.Name = "OK_Btn";
            this.OK_Btn.Size = new System.Drawing.Size(75, 23);
            this.OK_Btn.TabIndex = 10;
            this.OK_Btn.Text = "OK";
            this.OK_Btn.UseVisualStyleBackColor = true;
            this.OK_Btn.Click += new System.EventHandler(this.OK_Btn_Click);
            // 
            // Cancel_Btn
            // 
            this.Cancel_Btn.Location = new System.Drawing.Point(179, 238);
            this.Cancel_Btn.Name = "Cancel_Btn";
            this.Cancel_Btn.Size = new System.Drawing.Size(75, 23);
            this.Cancel_Btn.TabIndex = 11;
            this.Cancel_Btn.Text = "Cancel";
            this.Cancel_Btn.UseVisualStyleBackColor = true;
            this.Cancel_Btn.Click += new System.EventHandler(this.Cancel_Btn_Click);
            // 
            // DataBit_cb
            // 
            this.DataBit_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.DataBit_cb.FormattingEnabled = true;
            this.DataBit_cb.Location = new System.Drawing.Point(107, 103);
            this.DataBit_cb.Name = "DataBit_cb";
            this.DataBit_cb.Size = new System.Drawing.Size(146, 20);
            this.DataBit_cb.TabIndex = 12;
            // 
            // StopBit_cb
            // 
            this.StopBit_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.StopBit_cb.FormattingEnabled = true;
            this.StopBit_cb.Location = new System.Drawing.Point(105, 143);
            this.StopBit_cb.Name = "StopBit_cb";
            this.StopBit_cb.Size = new System.Drawing.Size(148, 20);
            this.StopBit_cb.TabIndex = 13;
            // 
            // SerialCommFrm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(297, 289);
            this.Controls.Add(this.StopBit_cb);
            this.Controls.Add(this.DataBit_cb);
            this.Controls.Add(this.Cancel_Btn);
            this.Controls.Add(this.OK_Btn);
            this.Controls.Add(this.StopBitLabel);
            this.Controls.Add(this.DataBitLabel);
            this.Controls.Add(this.ParityComboBox);
            this.Controls.Add(this.ParityLabel);
            this.Controls.Add(this.BaudratesComboBox);
            this.Controls.Add(this.BaudratesLabel);
            this.Controls.Add(this.COMPort_cb);
            this.Controls.Add(this.PortLabel);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "SerialCommFrm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "SerialCommFrm";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

    }
}
