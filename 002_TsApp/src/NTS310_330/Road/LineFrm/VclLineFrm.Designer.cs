using System;
using System.Windows.Forms;

using PelroVia.Assist;
using PelroVia.Utils;
namespace NTS310_330.Road.LineFrm
{
    public partial class VclLineFrm : Form
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.MileLabel = new System.Windows.Forms.Label();
            this.MileageTextBox = new System.Windows.Forms.TextBox();
            this.HeightLabel = new System.Windows.Forms.Label();
            this.HeightTextBox = new System.Windows.Forms.TextBox();
            this.LengthLabel = new System.Windows.Forms.Label();
            this.LengthTextBox = new System.Windows.Forms.TextBox();
            this.OKBtn = new System.Windows.Forms.Button();
            this.CancelBtn = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // MileLabel
            // 
            this.MileLabel.AutoSize = true;
            this.MileLabel.Location = new System.Drawing.Point(46, 40);
            this.MileLabel.Name = "MileLabel";
            this.MileLabel.Size = new System.Drawing.Size(29, 12);
            this.MileLabel.TabIndex = 0;
            this.MileLabel.Text = "里程";
            // 
            // MileageTextBox
            // 
            this.MileageTextBox.Location = new System.Drawing.Point(111, 37);
            this.MileageTextBox.Name = "MileageTextBox";
            this.MileageTextBox.Size = new System.Drawing.Size(149, 21);
            this.MileageTextBox.TabIndex = 1;
            // 
            // HeightLabel
            // 
            this.HeightLabel.AutoSize = true;
            this.HeightLabel.Location = new System.Drawing.Point(46, 83);
            this.HeightLabel.Name = "HeightLabel";
            this.HeightLabel.Size = new System.Drawing.Size(29, 12);
            this.HeightLabel.TabIndex = 2;
            this.HeightLabel.Text = "高程";
            // 
            // HeightTextBox
            // 
            this.HeightTextBox.Location = new System.Drawing.Point(111, 80);
            this.HeightTextBox.Name = "HeightTextBox";
            this.HeightTextBox.Size = new System.Drawing.Size(149, 21);
            this.HeightTextBox.TabIndex = 3;
            // 
            // LengthLabel
            // 
            this.LengthLabel.AutoSize = true;
            this.LengthLabel.Location = new System.Drawing.Point(46, 128);
            this.LengthLabel.Name = "LengthLabel";
            this.LengthLabel.Size = new System.Drawing.Size(29, 12);
            this.LengthLabel.TabIndex = 4;
            this.LengthLabel.Text = "长度";
            // 
            // LengthTextBox
            // 
            this.LengthTextBox.Location = new System.Drawing.Point(111, 125);
            this.LengthTextBox.Name = "LengthTextBox";
            this.LengthTextBox.Size = new System.Drawing.Size(149, 21);
            this.LengthTextBox.TabIndex = 5;
            // 
            // OKBtn
            // 
            this.OKBtn.Location = new System.Drawing.Point(63, 187);
            this.OKBtn.Name = "OKBtn";
            this.OKBtn.Size = new System.Drawing.Size(75, 23);
            this.OKBtn.TabIndex = 6;
            this.OKBtn.Text = "确定";
            this.OKBtn.UseVisualStyleBackColor = true;
            this.OKBtn.Click += new System.EventHandler(this.OKBtn_Click);
            // 
            // CancelBtn
            // 
            this.CancelBtn.Location = new System.Drawing.Point(200, 187);
            this.CancelBtn.Name = "CancelBtn";
            this.CancelBtn.Size = new System.Drawing.Size(75, 23);
            this.CancelBtn.TabIndex = 7;
            this.CancelBtn.Text = "取消";
            this.CancelBtn.UseVisualStyleBackColor = true;
            this.CancelBtn.Click += new System.EventHandler(this.CancelBtn_Click);
            // 
            // VorLineFrm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(331, 240);
            this.Controls.Add(this.CancelBtn);
            this.Controls.Add(this.OKBtn);
            this.Controls.Add(this.LengthTextBox);
            this.Controls.Add(this.LengthLabel);
            this.Controls.Add(this.HeightTextBox);
            this.Controls.Add(this.HeightLabel);
            this.Controls.Add(this.MileageTextBox);
            this.Controls.Add(this.MileLabel);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "VorLineFrm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "VorLineFrm";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        /// <summary>
        /// 资料修改接口事件
        /// </summary>
        public event UpdataVclDataHandle UpdataVclData;
        /// <summary>
        /// 资料添加接口事件
        /// </summary>
        public event AddVclDataHandle AddVclData;
        private Label MileLabel;
        private TextBox MileageTextBox;
        private Label HeightLabel;
        private TextBox HeightTextBox;
        private Label LengthLabel;
        private TextBox LengthTextBox;
        private Button OKBtn;
        private Button CancelBtn;
    }
}
