/*
 * Base window for the main form. It applies localized texts and module visibility to a menu tree,
 * opens the language, serial-settings and about dialogs, and starts a USB setup routine. Texts
 * come from Config.LanguageMap and visibility from Config.module_map, so SetControls must run
 * after both maps are loaded. It runs again after a language switch, which LanguageFrm triggers
 * through the form it is given. Serial settings are kept in comParam between openings of
 * SerialCommFrm, and the static RichTextBox helpers add lines with a newline only where one is
 * missing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO.Ports;
using System.Windows.Forms;
using System.Threading;
using System.Management;

using PelroVia.Communication.SerialComm;
using PelroVia.Communication.USBComm;
using PelroVia.Utils;

namespace PelroVia.Assist
{
    public class BasicMainForm : Form
    {
        /// <summary>
        /// Root of the menu tree that SetControls walks; a derived form sets it, and while it is
        /// null SetControls changes only the title.
        /// </summary>
        protected ToolStripItemCollection menuItems;

        public BasicMainForm()
        {
        }

        #region Sys Config

        /// <summary>
        /// The title is Config.AppTag, a space, then the localized AppName; the menu pass follows.
        /// </summary>
        public void SetControls()
        {
            string appName = Config.AppTag + " " + Config.LanguageMap.GetValue("AppName", "none");
            this.Text = appName;

            SetMenuBarModule(menuItems);
        }

        /// <summary>
        /// Recursive pass: each ToolStripMenuItem gets its text from LanguageMap under its Name,
        /// and is hidden when module_map holds "false" for that Name or has no entry for it. Its
        /// drop-down items are then handled the same way, and separators and other item types are
        /// skipped. Visible is only ever set to false here, so an item hidden once stays hidden on
        /// later calls.
        /// </summary>
        private void SetMenuBarModule(ToolStripItemCollection subItems)
        {
            if (subItems != null)
            {
                foreach (Object o in subItems)
                {
                    if (o is ToolStripMenuItem)
                    {
                        ToolStripMenuItem mi_item = o as ToolStripMenuItem;
                        mi_item.Text = Config.LanguageMap.GetValue(mi_item.Name, "none");

                        string menu_visible = Config.module_map.GetValue(mi_item.Name, "false");
                        if (menu_visible.Equals("false"))
                        {
                            mi_item.Visible = false;
                        }

                        SetMenuBarModule(mi_item.DropDownItems);
                    }
                }
            }
        }

        #endregion

        #region Data Process


        #region USB Communication
        protected void SetupUSBDriver()
        {
            string oneSetupHint = Config.LanguageMap.GetValue("OneSetupHint", null);
            string importWorkHint = Config.LanguageMap.GetValue("ImportHint", null);
            // Only OK goes on; Cancel leaves without showing the steps or starting setup.
            DialogResult dr = MessageBox.Show(oneSetupHint, importWorkHint, MessageBoxButtons.OKCancel);
            if (dr == DialogResult.OK)
            {
                string captionHint = Config.LanguageMap.GetValue("CaptionHint", null);
                string step1Hint = Config.LanguageMap.GetValue("Step1Hint", null);
                string step2Hint = Config.LanguageMap.GetValue("Step2Hint", null);
                string step3Hint = Config.LanguageMap.GetValue("Step3Hint", null);
                string step4Hint = Config.LanguageMap.GetValue("Step4Hint", null);
                string setupErrorHint = Config.LanguageMap.GetValue("SetupErrorHint", null);
                string setupErrorHint1 = Config.LanguageMap.GetValue("SetupErrorHint1", null);
                string setupErrorHint2 = Config.LanguageMap.GetValue("SetupErrorHint2", null);
                MessageBox.Show(captionHint + "\n" + step1Hint + "\n" + step2Hint + "\n" + step3Hint + "\n" + step4Hint +
                    "\n\n" + setupErrorHint + "\n" + setupErrorHint1 + "\n" + setupErrorHint2, importWorkHint);



                // USBSetup.Setup runs on its own background thread, so the form stays responsive
                // and the thread does not keep the process alive once the UI exits.
                Thread setupThread = new Thread(new ThreadStart(USBSetup.Setup));
                setupThread.IsBackground = true;
                setupThread.Start();
            }

        }

        #endregion

        #region Serial COM

        /// <summary>
        /// Last accepted serial settings; null until the dialog is first confirmed, and passed back
        /// in so the dialog can prefill port and baud rate.
        /// </summary>
        protected SerialParamTO comParam;

        protected void ShowSerialFrm()
        {
            SerialCommFrm frm = new SerialCommFrm(comParam);
            frm.ShowDialog();
            if (frm.DialogResult == DialogResult.OK)
            {
                comParam = frm.comParam;
            }
            frm.Dispose();
        }

        #endregion

        #endregion

        #region UI Control Events
        protected void About(object sender, EventArgs e)
        {
            AboutFrm aboutFrm = new AboutFrm();
            aboutFrm.ShowDialog();
        }

        protected void Language(object sender, EventArgs e)
        {
            // The form passes itself so the dialog can call SetControls after reloading the
            // language.
            LanguageFrm languageFrm = new LanguageFrm(this, Config.CurrentLangVO.AppLangID);
            languageFrm.ShowDialog();
        }

        protected void Exit(object sender, EventArgs e)
        {
            if (MessageBox.Show(Config.LanguageMap.GetValue("ExitAppHint", "none"),
                Config.LanguageMap.GetValue("Hint", "none"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                Application.ExitThread();
            }
        }

        private void MainFrm_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            if (MessageBox.Show(Config.LanguageMap.GetValue("ExitAppHint", "none"), Config.LanguageMap.GetValue("Hint", "none"),
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.Cancel)
            {
                // Cancel keeps the form open; OK lets the close go ahead.
                e.Cancel = true;
            }
        }
        #endregion

        #region RichTextBox Operation
        public static void Write2RichTextBox(RichTextBox richTextBox, List<string> listData, bool isClearWin)
        {
            // Returns before any clearing, so a null or empty list leaves the box untouched even
            // when isClearWin is true.
            if (listData == null || listData.Count == 0)
            {
                return;
            }

            if (isClearWin)
            {
                ClearRichText(richTextBox, true);
            }

            // Items that StringUtil.IsStringEmpty rejects are skipped, and each other item goes on
            // its own line: text "a" with ["b", ""] becomes "a\nb".
            foreach (string item in listData)
            {
                if (!StringUtil.IsStringEmpty(item))
                {
                    Append2RichTextBox(richTextBox, item, true);
                }
            }
        }

        public static void Append2RichTextBox(RichTextBox richTextBox, string dataStr, bool isAnotherLine)
        {
            if (StringUtil.IsStringEmpty(dataStr))
            {
                return;
            }

            // Without isAnotherLine the text is joined directly: "ab" plus "c" gives "abc".
            if (!isAnotherLine)
            {
                richTextBox.Text = richTextBox.Text + dataStr;
            }
            else
            {
                // A newline is added only between existing text and the new part: "abc" plus "x"
                // and "abc\n" plus "x" both give "abc\nx", and an empty box just becomes "x". Each
                // call replaces the whole Text.
                if (!StringUtil.IsStringEmpty(richTextBox.Text))
                {
                    if (richTextBox.Text.EndsWith("\n"))
                    {
                        richTextBox.Text = richTextBox.Text + dataStr;
                    }
                    else
                    {
                        richTextBox.Text = richTextBox.Text + "\n" + dataStr;
                    }
                }
                else
                {
                    richTextBox.Text = dataStr;
                }
            }


        }

        public static void RichTextReadOnly(RichTextBox richTextBox, bool isReadOnly)
        {
            richTextBox.ReadOnly = isReadOnly;
        }

        public static void ClearRichText(RichTextBox richTextBox, bool isClear)
        {
            if (isClear)
            {
                richTextBox.Clear();
            }

        }
        #endregion

        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.ClientSize = new System.Drawing.Size(292, 273);
            this.Name = "BasicMainForm";
            this.ResumeLayout(false);
        }

    }
}
