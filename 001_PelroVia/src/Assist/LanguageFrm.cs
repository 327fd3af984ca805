/*
 * Dialog for switching the interface language. It lists the names in Config.LanguageConfig, and on
 * OK it makes the chosen entry current and replaces Config.LanguageMap with the strings from that
 * entry's XML file. It then refreshes the main form through SetControls and saves the choice with
 * Config.WriteLangTxt.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using PelroVia.Utils;

namespace PelroVia.Assist
{
    public class LanguageFrm : Form
    {
        private BasicMainForm mainFrm;

        #region Var

        /// <summary>
        /// Field initializers run at construction, so these hints are in the language active when
        /// the dialog opens; an absent key gives an empty string.
        /// </summary>
        private string ChooseALangTag = Config.LanguageMap.GetValue("ChooseALangTag", "");
        private string HintTag = Config.LanguageMap.GetValue("HintTag", "");

        public string currentSelectedLang;

        #endregion

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Label ChooseLanguage_label;
        private System.Windows.Forms.ComboBox Language_CB;
        private System.Windows.Forms.Button OK_Btn;
        private System.Windows.Forms.Button Cancel_Btn;

        public LanguageFrm(BasicMainForm mf, string currentSelectedLanguage)
        {
            mainFrm = mf;
            InitializeComponent();

            this.Language_CB.Items.AddRange(GetAllLanguageName().ToArray());
            this.currentSelectedLang = currentSelectedLanguage;
            // Preselects the entry whose name equals the passed value, which BasicMainForm takes
            // from the current AppLangID.
            this.Language_CB.SelectedItem = currentSelectedLanguage;

            SetLanguage();
        }

        /// <summary>
        /// The form title and each top-level control's text are looked up by Name, replacing the
        /// designer texts; a missing key gives an empty text.
        /// </summary>
        private void SetLanguage()
        {
            this.Text = Config.LanguageMap.GetValue(this.Name, "");
            System.Windows.Forms.Control.ControlCollection controlCollection = this.Controls;

            foreach (Control control in controlCollection)
            {
                control.Text = Config.LanguageMap.GetValue(control.Name, "");
            }
        }

        /// <summary>
        /// 获取对应于语言的相关信息
        /// </summary>
        /// <returns>语言名称的集合</returns>
        private List<string> GetAllLanguageName()
        {
            List<string> allLanguages = new List<string>();
            Dictionary<string, LangConfigVO>.KeyCollection languageCol = Config.LanguageConfig.Keys;
            foreach (string k in languageCol)
            {
                allLanguages.Add(k);
            }

            return allLanguages;
        }

        private void OK_Btn_Click(object sender, EventArgs e)
        {
            // Language_CB is a drop-down list, so its text is either empty or one of the
            // LanguageConfig keys, which the indexer below can find.
            if (StringUtil.IsStringEmpty(this.Language_CB.Text))
            {
                MessageBox.Show(ChooseALangTag, HintTag);
            }
            else
            {
                currentSelectedLang = this.Language_CB.Text;
                Config.CurrentLangVO = Config.LanguageConfig[currentSelectedLang];
                string xmlPath = Config.CurrentLangVO.LangXmlPath;
                // Clearing before loading keeps no key from the old language, and SetControls runs
                // after the load so the main form reads the new texts.
                Config.LanguageMap.Clear();
                Config.LoadLanguageXML(xmlPath);
                mainFrm.SetControls();

                // 写入配置文件Lang.txt文件
                Config.WriteLangTxt();

                this.DialogResult = DialogResult.OK;
                this.Close();
            }
        }

        /// <summary>
        /// Leaves the current language and LanguageMap unchanged.
        /// </summary>
        private void Cancel_Btn_Click(object sender, EventArgs e)
        {
            this.Close();
        }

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
            this.ChooseLanguage_label = new System.Windows.Forms.Label();
            this.Language_CB = new System.Windows.Forms.ComboBox();
            this.OK_Btn = new System.Windows.Forms.Button();
            this.Cancel_Btn = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // ChooseLanguage_label
            // 
            this.ChooseLanguage_label.AutoSize = true;
            this.ChooseLanguage_label.Location = new System.Drawing.Point(42, 29);
            this.ChooseLanguage_label.Name = "ChooseLanguage_label";
            this.ChooseLanguage_label.Size = new System.Drawing.Size(53, 12);
            this.ChooseLanguage_label.TabIndex = 0;
            this.ChooseLanguage_label.Text = "选择语言";
            // 
            // Language_CB
            // 
            this.Language_CB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.Language_CB.FormattingEnabled = true;
            this.Language_CB.Location = new System.Drawing.Point(44, 55);
            this.Language_CB.Name = "Language_CB";
            this.Language_CB.Size = new System.Drawing.Size(167, 20);
            this.Language_CB.TabIndex = 1;
            // 
            // OK_Btn
            // 
            this.OK_Btn.Location = new System.Drawing.Point(44, 112);
            this.OK_Btn.Name = "OK_Btn";
            this.OK_Btn.Size = new System.Drawing.Size(75, 23);
            this.OK_Btn.TabIndex = 2;
            this.OK_Btn.Text = "确定";
            this.OK_Btn.UseVisualStyleBackColor = true;
            this.OK_Btn.Click += new System.EventHandler(this.OK_Btn_Click);
            // 
            // Cancel_Btn
            // 
            this.Cancel_Btn.Location = new System.Drawing.Point(136, 112);
            this.Cancel_Btn.Name = "Cancel_Btn";
            this.Cancel_Btn.Size = new System.Drawing.Size(75, 23);
            this.Cancel_Btn.TabIndex = 3;
            this.Cancel_Btn.Text = "取消";
            this.Cancel_Btn.UseVisualStyleBackColor = true;
            this.Cancel_Btn.Click += new System.EventHandler(this.Cancel_Btn_Click);
            // 
            // LanguageFrm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(259, 173);
            this.Controls.Add(this.Cancel_Btn);
            this.Controls.Add(this.OK_Btn);
            this.Controls.Add(this.Language_CB);
            this.Controls.Add(this.ChooseLanguage_label);
            this.Icon = PelroVia.Properties.Resources.language;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "LanguageFrm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "语言";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

    }
}
