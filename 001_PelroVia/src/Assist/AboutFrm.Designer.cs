namespace PelroVia.Assist
{
    partial class AboutFrm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.OK_Btn = new System.Windows.Forms.Button();
            this.WelcomStr = new System.Windows.Forms.Label();
            this.SoftwareName = new System.Windows.Forms.Label();
            this.Company = new System.Windows.Forms.Label();
            this.CopyRight = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // OK_Btn
            // 
            this.OK_Btn.Location = new System.Drawing.Point(230, 146);
            this.OK_Btn.Name = "OK_Btn";
            this.OK_Btn.Size = new System.Drawing.Size(75, 23);
            this.OK_Btn.TabIndex = 5;
            this.OK_Btn.Text = "确定";
            this.OK_Btn.UseVisualStyleBackColor = true;
            this.OK_Btn.Click += new System.EventHandler(this.button1_Click);
            // 
            // WelcomStr
            // 
            this.WelcomStr.AutoSize = true;
            this.WelcomStr.Font = new System.Drawing.Font("宋体", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.WelcomStr.Location = new System.Drawing.Point(12, 24);
            this.WelcomStr.Name = "WelcomStr";
            this.WelcomStr.Size = new System.Drawing.Size(23, 24);
            this.WelcomStr.TabIndex = 6;
            this.WelcomStr.Text = "1";
            // 
            // SoftwareName
            // 
            this.SoftwareName.AutoSize = true;
            this.SoftwareName.Font = new System.Drawing.Font("宋体", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.SoftwareName.Location = new System.Drawing.Point(25, 57);
            this.SoftwareName.Name = "SoftwareName";
            this.SoftwareName.Size = new System.Drawing.Size(16, 16);
            this.SoftwareName.TabIndex = 7;
            this.SoftwareName.Text = "1";
            // 
            // Company
            // 
            this.Company.AutoSize = true;
            this.Company.Font = new System.Drawing.Font("宋体", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.Company.Location = new System.Drawing.Point(25, 80);
            this.Company.Name = "Company";
            this.Company.Size = new System.Drawing.Size(16, 16);
            this.Company.TabIndex = 8;
            this.Company.Text = "1";
            // 
            // CopyRight
            // 
            this.CopyRight.AutoSize = true;
            this.CopyRight.Font = new System.Drawing.Font("宋体", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.CopyRight.Location = new System.Drawing.Point(25, 104);
            this.CopyRight.Name = "CopyRight";
            this.CopyRight.Size = new System.Drawing.Size(16, 16);
            this.CopyRight.TabIndex = 9;
            this.CopyRight.Text = "1";
            // 
            // AboutFrm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(556, 190);
            this.Controls.Add(this.CopyRight);
            this.Controls.Add(this.Company);
            this.Controls.Add(this.SoftwareName);
            this.Controls.Add(this.WelcomStr);
            this.Controls.Add(this.OK_Btn);
            this.Icon = PelroVia.Properties.Resources.about;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "AboutFrm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "About";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.Button OK_Btn;
        private System.Windows.Forms.Label WelcomStr;
        private System.Windows.Forms.Label SoftwareName;
        private System.Windows.Forms.Label Company;
        private System.Windows.Forms.Label CopyRight;
    }
}
