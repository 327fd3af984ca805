/*
 * Main window of a desktop tool that moves total-station data between a rich text box and other
 * places: text files, an Excel sheet, the serial port, and NTS310/330 and NTS330RM instrument
 * files. The text box is the one working buffer. Every handler either fills it (open a text file,
 * serial download, read an instrument file, convert a format) or reads it. Readers pass the text
 * through RichTextStr, split it on "\n" with CommonUtil.ConverText2List, and turn the lines into
 * records for writing or sending. The form-level fileName remembers only the last plain text file,
 * for Save. Serial uploads all follow the same order: check the text, make sure comParam is set,
 * confirm, install a receive handler, open the port, fill SendDataList, then call SendDataRTS.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;

using PelroVia.Assist;
using PelroVia.Utils;

using PelroVia.Communication.SerialComm;
using TSTLib.Basic.CoordinateDataOp.Conversion;
using TSTLib.Basic.CoordinateDataOp.Export;
using TSTLib.Basic.CoordinateData.Conversion2Other;
using TSTLib.Basic.SurveyData.RTS310;
using TSTLib.Basic.SurveyData.RTS310.Station;
using TSTLib.Basic.SurveyData.RTS310.BackSight;
using TSTLib.Basic.SurveyData.RTS310.SurveySight;
using TSTLib.Basic.FileDataOperate;
using TSTLib.Basic;
using TSTLib.Basic.FileDataOperate.NTS310.RAW;
using TSTLib.Basic.FileDataOperate.NTS310.HAL;
using TSTLib.Basic.FileDataOperate.NTS310.VCL;
using TSTLib.Basic.FileDataOperate.NTS310.Code;
using TSTLib.Basic.FileDataOperate.NTS310.PTS;
using TSTLib.Basic.FileDataOperate.NTS330RM.RAW;
using TSTLib.Basic.FileDataOperate.NTS330RM.PTS;
using TSTLib.Basic.FileDataOperate.NTS330RM.HAL;
using TSTLib.Basic.FileDataOperate.NTS330RM.VCL;
using TSTLib.Basic.FileDataOperate.NTS330RM.Code;
using System.ComponentModel;
using NPOI.HSSF.UserModel;
using NPOI.HPSF;
using NPOI.SS.UserModel;
using System.IO;
using NPOI;

namespace NTSApp
{
    /// <summary>
    /// 界面主界面类
    /// </summary>
    public partial class NTSAppMainFrm : BasicMainForm
    {
        #region 构造函数
        /// <summary>
        /// 构造函数
        /// </summary>
        public NTSAppMainFrm()
        {
            // InitializeComponent must run first, because it creates menuStrip1. menuItems is a
            // base-class member filled from that strip, and it is set before SetControls runs.
            // Keep these three steps in this order.
            InitializeComponent();
            //设置成员
            menuItems = menuStrip1.Items;
            SetControls();

            //运行时文本框不可修改
            RichTextReadOnly(richTextBox, false);
        }
        #endregion

        #region 文件
        /// <summary>
        /// 文件名称
        /// </summary>
        private string fileName = "";

        /// <summary>
        /// 打开
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void OpenSubItem_Click(object sender, EventArgs e)
        {
            // Asks about saving only when richTextBox.Modified is set. Answering No discards the
            // edits, and the open dialog still follows.
            if (richTextBox.Modified && MessageBox.Show(Config.LanguageMap.GetValue("NewContentHint", ""),Config.LanguageMap.GetValue("Hint", ""), MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    == DialogResult.Yes)
            {
                // Goes through the normal Save path. With no fileName yet, that path opens the
                // Save As dialog before the open dialog appears.
                SaveMenuItem_Click(sender, e);
            }

            // fileName is overwritten even when the dialog is cancelled. A later Save then has no
            // name and falls through to Save As.
            fileName = CommonUtil.OpenFileDlg(null);
            if (!StringUtil.IsStringEmpty(fileName))
            {
                // The whole file replaces the box contents. Nothing is appended.
                richTextBox.Text = FileUtil.Read2Momery(fileName);
            }
            else
            {
                // This runs whenever no name comes back from the dialog, so a plain cancel also
                // shows the open-error hint.
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", ""));
            }

            //运行时文本框不可修改
            RichTextReadOnly(richTextBox, false);
        }
        /// <summary>
        /// 编辑
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void EditLineSubItem_Click(object sender, EventArgs e)
        {
            // The line editor is modal. Its SendDataHandle event pushes text back into this form
            // while the dialog is still open.
            NTS310_330.Road.LineEditFrm lineEditFrm = new NTS310_330.Road.LineEditFrm();
            lineEditFrm.SendDataHandle += LineEditFrm_SendDataHandle;
            lineEditFrm.ShowDialog();
        }
        /// <summary>
        /// 更新数据
        /// </summary>
        /// <param name="str"></param>
        public void LineEditFrm_SendDataHandle(string str)
        {
            // The pushed string replaces the whole box. Anything already in it is lost, with no
            // save prompt.
            richTextBox.Clear();
            richTextBox.Text = str;
        }
        /// <summary>
        /// 保存
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void SaveMenuItem_Click(object sender, EventArgs e)
        {
            // An empty box writes nothing, so an existing file is never replaced by an empty one.
            if (StringUtil.IsStringEmpty(richTextBox.Text))
            {
                return;
            }
            if (StringUtil.IsStringEmpty(fileName))
            {
                // With no remembered file name, Save behaves exactly like Save As, and that call
                // may set fileName.
                SaveAsSubItem_Click(sender, e);
                return;
            }
            #region 保存数据
            // If the target file is in use by another process, nothing is written and a message is
            // shown instead.
            if (!CommonUtil.FileIsUsed(fileName))
            {
                // The text goes through StringUtil.EnterOperate before writing, so the saved line
                // breaks come from that helper and not straight from the box.
                string content = StringUtil.EnterOperate(richTextBox.Text);
                FileUtil.Write2NewFile(content, fileName);
            }
            else
            {
                MessageBox.Show(Config.LanguageMap.GetValue("FileUsedError", ""));
            }
            #endregion
        }



        /// <summary>
        /// 另存为
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void SaveAsSubItem_Click(object sender, EventArgs e)
        {
            // fileName takes the dialog result even on cancel. In that case nothing is written and
            // a later Save prompts again.
            fileName = CommonUtil.SaveFileDlg(null);
            if (!StringUtil.IsStringEmpty(fileName))
            {
                string content = StringUtil.EnterOperate(richTextBox.Text);

                FileUtil.Write2NewFile(content, fileName);
            }
        }
        /// <summary>
        /// 导出Excel
        /// </summary> 
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void ExportExcelSubItem_Click(object sender, EventArgs e)
        {
            // Each box line becomes one row, split on commas into cells. The text is parsed before
            // the save dialog appears.
            List<string[]> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n", ',');

            // The file filter comes from the language map entry XlsFormat, so the offered
            // extension depends on the language files.
            string saveFilePath = CommonUtil.SaveFileDlg(Config.LanguageMap.GetValue("XlsFormat", ""));
            if (!StringUtil.IsStringEmpty(saveFilePath))
            {
                // HSSFWorkbook is NPOI's writer for the binary .xls format, so the output is an
                // .xls workbook and not .xlsx.
                HSSFWorkbook workbook = new HSSFWorkbook();
                DocumentSummaryInformation dsi = PropertySetFactory.CreateDocumentSummaryInformation();

                // Sets the company property in the workbook's document summary. The subject
                // property is set just below. Neither affects the cell data.
                dsi.Company = "ALLAVO";

                ((POIDocument)workbook).DocumentSummaryInformation = dsi;

                //给Excel.info赋值
                SummaryInformation si = PropertySetFactory.CreateSummaryInformation();
                si.Subject = "MeasureData";
                ((POIDocument)workbook).SummaryInformation = si;

                // A single sheet holds every line. Rows are not split across sheets, however many
                // lines the box holds.
                ISheet sheet = workbook.CreateSheet("MeasureData");

                int rowCount = dataList.Count;

                //写入工作表
                for (int rowIndex = 0; rowIndex < rowCount; rowIndex++)
                {
                    // Row numbers match line numbers from zero, and the rows can have different
                    // cell counts. A line with three commas gives four cells.
                    IRow rowValues = sheet.CreateRow(rowIndex);
                    string[] strs = dataList[rowIndex];
                    for (int colIndex = 0; colIndex < strs.Length; colIndex++)
                    {
                        // Every field is written as a string cell, so numbers such as "123.456"
                        // arrive in Excel as text, not as numeric values.
                        rowValues.CreateCell(colIndex).SetCellValue(strs[colIndex]);
                    }
                }
                //创建文件并写入
                FileStream osIO = new FileStream(saveFilePath, FileMode.Create);
                // FileMode.Create above replaces any existing file at that path before the
                // workbook bytes are written.
                workbook.Write(osIO);
                osIO.Close();
            }

        }
        /// <summary>
        /// 退出
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void ExitMenuItem_Click(object sender, EventArgs e)
        {
            // Hands off to the base form's Exit. The confirmation below is tied to FormClosing,
            // not to this menu item.
            Exit(sender,e);
        }
        void MainFrm_Closing(object sender, CancelEventArgs e)
        {
            // Wired to FormClosing in the designer, so the window's close button also asks.
            // Choosing Cancel sets e.Cancel and keeps the window open.
            if (MessageBox.Show(Config.LanguageMap.GetValue("ExitAppHint","none"), Config.LanguageMap.GetValue("Hint","none"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question) ==
                      DialogResult.Cancel)
            {
                e.Cancel = true;
            }
        }
        #endregion

        #region 串口通讯
        /// <summary>
        /// 设置串口通讯参数
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void SetSerialParamSubItem_Click(object sender, EventArgs e)
        {
            // Shows the base form's serial settings dialog. comParam is checked again after each
            // call to this, so the dialog is expected to fill it when confirmed.
            ShowSerialFrm();
        }
        /// <summary>
        /// 下载坐标数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void DownloadCoordSubItem_COM_Click(object sender, EventArgs e)
        {
            //下载数据
            TS2PCSerialComm();
        }
        /// <summary>
        /// 下载编码数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void DownloadCodeSubItem_COM_Click(object sender, EventArgs e)
        {
            //下载数据
            TS2PCSerialComm();
        }
        /// <summary>
        /// 全站仪到计算机，测量数据
        /// </summary>
        private void TS2PCSerialComm()
        {
            //运行时文本框不可修改
            RichTextReadOnly(richTextBox, true);

            // Both download menu entries (coordinates and measurement data) end up here, so the
            // program does not tell the two apart. What arrives depends only on what the
            // instrument sends.
            try
            {
                //程口使用的参数
                if (comParam == null)
                {
                    // With no port settings yet, the user gets one chance to enter them before the
                    // download stops.
                    ShowSerialFrm();
                }
                // The second check catches a cancelled settings dialog. The hint is shown and
                // nothing is opened.
                if (comParam == null)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("SetSerialParamHint", "none"));
                    return;
                }

                // On Cancel the method returns without clearing the box or touching the port.
                if (MessageBox.Show(Config.LanguageMap.GetValue("ExecuteSerialHint1", "none"), Config.LanguageMap.GetValue("Hint", "none"), MessageBoxButtons.OKCancel) == DialogResult.OK)
                {
                    // Incoming data is appended to the box text, so the box is emptied first to
                    // hold only this transfer.
                    richTextBox.Clear();

                    // Removing and then adding the handler keeps exactly one subscription.
                    // Repeated downloads would otherwise append every received chunk once per
                    // earlier download.
                    NTS310SerialComm.SendData2MainFrm -= SetCOMData2TextBoxHandle;
                    NTS310SerialComm.SendData2MainFrm += SetCOMData2TextBoxHandle;

                    // The receive handler is chosen before the port is opened with comParam, so
                    // data arriving once the port is open goes to the download handler and not to
                    // the upload-reply handler set by the upload items.
                    SerialTransData.SetReceiveDataHandle(NTS310SerialComm.ReceiveDataNTS310Handle);
                    SerialTransData.InitSerialPort(comParam);
                }
            }
            catch (Exception)
            {
                // Any exception in setup, including one from opening the port, ends here as a
                // single generic serial error message.
                MessageBox.Show(Config.LanguageMap.GetValue("SerialCommError", "none"));
            }
        }
        /// <summary>
        /// COM数据显示到界面
        /// </summary>
        /// <param name="data"></param>
        private void SetCOMData2TextBoxHandle(string data)
        {
            // Invoke runs the append on the text box's thread and blocks the caller until it
            // finishes. The whole Text is reassigned on each chunk. A CR becomes the line break
            // that the Windows box makes of it; Mono's box does not break on it.
            richTextBox.Invoke((EventHandler)(delegate
            {
                richTextBox.Text = richTextBox.Text + data.Replace("\r\n", "\n").Replace('\r', '\n');
            }));
        }
        /// <summary>
        /// 上传坐标数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void UploadCoordSubItem_COM_Click(object sender, EventArgs e)
        {
            try
            {
                // The box must hold at least one line. Blank lines survive this split and are
                // filtered later by CoordStringHandle.
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                //程口使用的参数
                if (comParam == null)
                {
                    // The same two-step settings check as the download: prompt once, then give up
                    // if comParam is still unset.
                    ShowSerialFrm();
                }
                if (comParam == null)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("SetSerialParamHint", "none"));
                    return;
                }

                if (MessageBox.Show(Config.LanguageMap.GetValue("ExecuteSerialHint2", "none"), Config.LanguageMap.GetValue("Hint", "none"), MessageBoxButtons.OKCancel) == DialogResult.OK)
                {
                    // Uploads install the reply handler, not the download handler, so the
                    // instrument's answers to sent lines are not written into the text box.
                    SerialTransData.SetReceiveDataHandle(NTS310SerialComm.ReceiveBackDataNTS310Handle);
                    SerialTransData.InitSerialPort(comParam);

                    //已编码数据
                    List<string> strList = CoordStringHandle(dataList);
                    // SendDataList is shared by all four upload items. Each overwrites it before
                    // SendDataRTS, which comes after it, so the list must be in place before that
                    // call.
                    NTS310SerialComm.SendDataList = strList;

                    //设置数据通讯方式
                    NTS310SerialComm.SendDataRTS();
                }
            }
            catch (Exception)
            {
                // A malformed line that makes CoordStringHandle throw also lands here. No partial
                // list is sent, because SendDataRTS has not yet run.
                MessageBox.Show(Config.LanguageMap.GetValue("SerialCommError", "none"));
            }
        }
        /// <summary>
        /// 处理坐标数据
        /// </summary>
        /// <param name="ptList"></param>
        /// <returns></returns>
        private List<string> CoordStringHandle(List<string> ptList)
        {
            // Turns "name,N,E,Z,code" text lines into the strings sent over the port, one per
            // point, each ending in a single "\r".
            List<string> list = new List<string>();
            foreach (string pt in ptList)
            {
                if (!StringUtil.IsStringEmpty(pt))
                {
                    string[] strs = pt.Split(new char[] { ',' });
                    // Only lines with at least five comma fields are kept. Shorter lines are
                    // dropped silently, and any fields after the fifth are ignored.
                    if (strs.Length > 4)
                    {
                        // The point name and code each go through StrMatchHandle with 10. The
                        // three coordinate fields are passed on as typed, with no parsing or
                        // reformatting.
                        string ptName = StringUtil.StrMatchHandle(strs[0], 10);
                        string code = StringUtil.StrMatchHandle(strs[4], 10);
                        // For the input "P1,100.0,200.0,10.0,TREE" the output is the adjusted name
                        // and code around the untouched numbers, followed by "\r".
                        string rt = ptName + "," + strs[1] + "," + strs[2] + "," + strs[3] + "," + code + "\r";
                        list.Add(rt);
                    }
                }
            }
            return list;
        }
        /// <summary>
        /// 上传编码数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void UploadCodeSubItem_COM_Click(object sender, EventArgs e)
        {
            try
            {
                // Each non-blank line of the box is one code. CodeHandle numbers them in the order
                // they appear.
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                //程口使用的参数
                if (comParam == null)
                {
                    ShowSerialFrm();
                }
                if (comParam == null)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("SetSerialParamHint", "none"));
                    return;
                }

                if (MessageBox.Show(Config.LanguageMap.GetValue("ExecuteSerialHint2", "none"), Config.LanguageMap.GetValue("Hint", "none"), MessageBoxButtons.OKCancel) == DialogResult.OK)
                {
                    SerialTransData.SetReceiveDataHandle(NTS310SerialComm.ReceiveBackDataNTS310Handle);
                    SerialTransData.InitSerialPort(comParam);

                    //已编码数据
                    List<string> strList = CodeHandle(dataList);
                    NTS310SerialComm.SendDataList = strList;

                    //设置数据通讯方式
                    NTS310SerialComm.SendDataRTS();
                }
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SerialCommError", "none"));
            }
        }
        /// <summary>
        /// 处理编码
        /// </summary>
        /// <param name="codeList"></param>
        /// <returns></returns>
        private List<string> CodeHandle(List<string> codeList)
        {
            // Builds "number,code\r" lines. The counter starts at 1 and goes up only for non-blank
            // entries.
            List<string> list = new List<string>();
            int codeNumber = 1;
            foreach (string code in codeList)
            {
                if (!StringUtil.IsStringEmpty(code))
                {
                    // Blank lines do not use up a number. For the input lines "A", "" and "B" the
                    // output is "1,A\r" and "2,B\r".
                    string rt = codeNumber.ToString() + "," + StringUtil.StrMatchHandle(code, 10) + "\r";
                    list.Add(rt);
                    codeNumber++;
                }
            }
            return list;
        }
        /// <summary>
        /// 上传水平定线数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void UploadHALSubItem_COM_Click(object sender, EventArgs e)
        {
            try
            {
                // Horizontal alignment lines are sent exactly as typed. The only change is the
                // "\r" added by AddEnterKey2String.
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                //程口使用的参数
                if (comParam == null)
                {
                    ShowSerialFrm();
                }
                if (comParam == null)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("SetSerialParamHint", "none"));
                    return;
                }

                if (MessageBox.Show(Config.LanguageMap.GetValue("ExecuteSerialHint2", "none"), Config.LanguageMap.GetValue("Hint", "none"), MessageBoxButtons.OKCancel) == DialogResult.OK)
                {
                    SerialTransData.SetReceiveDataHandle(NTS310SerialComm.ReceiveBackDataNTS310Handle);
                    SerialTransData.InitSerialPort(comParam);

                    //已编码数据
                    List<string> strList = CommonUtil.AddEnterKey2String(dataList, "\r");
                    // No fields are checked or reordered here, so the box text must already be in
                    // the form the instrument expects.
                    NTS310SerialComm.SendDataList = strList;

                    //设置数据通讯方式
                    NTS310SerialComm.SendDataRTS();
                }
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SerialCommError", "none"));
            }
        }
        /// <summary>
        /// 上传垂直定线数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void UploadVCLSubItem_COM_Click(object sender, EventArgs e)
        {
            try
            {
                // Vertical alignment upload follows the same path as the horizontal one, with
                // lines sent as typed plus a trailing "\r".
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                //程口使用的参数
                if (comParam == null)
                {
                    ShowSerialFrm();
                }
                if (comParam == null)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("SetSerialParamHint", "none"));
                    return;
                }

                if (MessageBox.Show(Config.LanguageMap.GetValue("ExecuteSerialHint2", "none"), Config.LanguageMap.GetValue("Hint", "none"), MessageBoxButtons.OKCancel) == DialogResult.OK)
                {
                    SerialTransData.SetReceiveDataHandle(NTS310SerialComm.ReceiveBackDataNTS310Handle);
                    SerialTransData.InitSerialPort(comParam);

                    //已编码数据
                    List<string> strList = CommonUtil.AddEnterKey2String(dataList, "\r");
                    NTS310SerialComm.SendDataList = strList;

                    //设置数据通讯方式
                    NTS310SerialComm.SendDataRTS();
                }
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SerialCommError", "none"));
            }
        }
        #endregion

        #region USB操作
        //NTS310
        /// <summary>
        /// 读取界面中的坐标数据
        /// </summary>
        /// <returns></returns>
        private List<CoordVO> SavePTS()
        {
            // Shared by both PTS savers. It returns parsed coordinates, or null when there is no
            // data, the dialog is cancelled, or parsing fails, so callers only check for null.
            List<CoordVO> coordVOs = null;
            try
            {
                List<string> ptList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (ptList == null || ptList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return null;
                }
                string coordOrder = null;
                bool next = false;
                //设置界面
                WritePTSConfigFrm frm = new WritePTSConfigFrm();
                // The dialog supplies coordOrder, the field order to read each line with, for
                // example "PointName,N,E,Z,Code".
                frm.ShowDialog();
                if (frm.DialogResult == DialogResult.OK)
                {
                    coordOrder = frm.coordOrder;
                    next = true;
                }
                if (!next)
                {
                    // A cancelled dialog returns null without a message. The empty-box and error
                    // cases show a message first.
                    return null;
                }
                //以下保存数据
                coordVOs = CoordConverHandle.ConverStrings2List(coordOrder, ptList);
            }
            catch (Exception)
            {
                // A line that CoordConverHandle cannot parse with the chosen order shows the
                // save-error hint, and no file dialog follows.
                MessageBox.Show(Config.LanguageMap.GetValue("SaveErrorHint", "none"));
                return null;
            }
            return coordVOs;
        }
        /// <summary>
        /// 打开文件帮助类
        /// </summary>
        /// <param name="xmlPath">配置路径</param>
        /// <param name="filter">"*.PTS|*.PTS";</param>
        /// <param name="getter">IDataVOGetter</param>
        /// <param name="itemLen">数据文件属性数目</param>
        /// <returns></returns>
        private List<IDataVO> OpenFileHelper(string xmlPath, string filter, IDataVOGetter getter, int itemLen)
        {
            // This local fileName hides the form field, so opening an instrument file leaves the
            // text file that a plain Save writes unchanged.
            string fileName = CommonUtil.OpenFileDlg(filter);
            // The XML path chooses the field layout file for the instrument family:
            // Position_310.xml or Position_330RM.xml.
            ReadSurveyDataHandle readSurveyDataHandle = new ReadSurveyDataHandle(xmlPath);

            // itemLen is passed through unchanged. Each caller uses the same number that its
            // matching save handler passes to SaveFileHelper.
            return readSurveyDataHandle.ReadData(fileName, getter, itemLen);
        }
        /// <summary>
        /// 保存文件帮助类
        /// </summary>
        /// <param name="xmlPath">配置路径</param>
        /// <param name="filter">"*.PTS|*.PTS";</param>
        /// <param name="data">数据</param>
        /// <param name="itemNum">填充数据次数</param>
        /// <param name="strfillChar">填充字节</param>
        /// <returns></returns>
        private string SaveFileHelper(string xmlPath, string filter, List<IDataVO> data, int itemNum, byte strfillChar)
        {
            // A local name, as in the open helper: the form-level fileName stays the text file that
            // a plain Save writes, so it never overwrites the instrument file.
            string fileName = CommonUtil.SaveFileDlg(filter);
            // The writer uses the same layout XML as the reader. itemNum and strfillChar come from
            // the caller: fill byte 32 for the 310 savers and 0 for the 330RM savers.
            WriteSurveyDataHandle writeSurveyDataHandle = new WriteSurveyDataHandle(xmlPath);
            writeSurveyDataHandle.Write(data, itemNum, fileName, strfillChar);
            // Returns the chosen path so a caller can derive companion files from it, as the 330RM
            // PTS saver does.
            return fileName;
        }
        /// <summary>
        /// 对象转字符串
        /// </summary>
        /// <param name="list"></param>
        /// <returns></returns>
        private List<string> Obj2Str(List<IDataDO> list)
        {
            // Text of a DO list for the box, one entry per record in list order. A null list gives
            // null and an empty list gives an empty list.
            if (null == list)
            {
                return null;
            }
            List<string> data = new List<string>();
            foreach (IDataDO obj in list)
            {
                data.Add(obj.ToString());
            }
            return data;
        }
        /// <summary>
        /// 对象转字符串
        /// </summary>
        /// <param name="list"></param>
        /// <returns></returns>
        private List<string> Obj2Str(List<IDataVO> list)
        {
            // The same as the DO overload, for VO lists read straight from an instrument file, so
            // the text comes from each VO's ToString.
            if (null == list)
            {
                return null;
            }
            List<string> data = new List<string>();
            foreach (IDataVO obj in list)
            {
                data.Add(obj.ToString());
            }
            return data;
        }
        #region Open
        #region NTS310
        #region 测量数据 RAW_DataVO_310

        void OpenRAWSubItem_310_Click(object sender, EventArgs e)
        {
            try
            {
                // Measurement files are read as VOs and then changed to DOs before display. The
                // box shows the DO text, which GetDataDOListMem later reads back for the RAW
                // tools.
                RAWDataVOGetter_310 rAWDataVOGetter_310 = new RAWDataVOGetter_310();
                // 64 is the count given for RAW files. SaveFileHelper is never called for RAW,
                // because no RAW save item exists.
                List<IDataVO> list = OpenFileHelper(Config.AppPath + "\\Config\\Position\\Position_310.xml", "*.RAW|*.RAW", rAWDataVOGetter_310, 64);

                if (null == list)
                {
                    return;
                }
                // Only the RAW openers convert. The PTS, HAL, VCL and LIB openers display the VO
                // text directly.
                List<IDataDO> reList = ConversionOperate.ConvertVO2DO(list);
                Write2RichTextBox(richTextBox, Obj2Str(reList), true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion
        #region 坐标数据 PointsVO_310

        void OpenPTSSubItem_310_Click(object sender, EventArgs e)
        {
            try
            {
                PointsVOGetter_310 rAWDataVOGetter_310 = new PointsVOGetter_310();
                // Coordinate files are shown as the VO text. The true in Write2RichTextBox is the
                // same flag every opener passes.
                List<IDataVO> list = OpenFileHelper(Config.AppPath + "\\Config\\Position\\Position_310.xml", "*.PTS|*.PTS", rAWDataVOGetter_310, 64);

                if (null == list)
                {
                    return;
                }
                Write2RichTextBox(richTextBox, Obj2Str(list), true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion
        #region 水平定线 HalignVO_310

        void OpenHALSubItem_310_Click(object sender, EventArgs e)
        {
            try
            {
                HalignVOGetter_310 getter = new HalignVOGetter_310();
                // 44 matches SaveHALSubItem_310. Change the two together or a saved file may not
                // read back.
                List<IDataVO> reList = OpenFileHelper(Config.AppPath + "\\Config\\Position\\Position_310.xml", "*.HAL|*.HAL", getter, 44);
                // There is no null check in this opener. Obj2Str returns null for a null list, and
                // that null goes straight to Write2RichTextBox.
                List<string> list = Obj2Str(reList);
                Write2RichTextBox(richTextBox, list, true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion
        #region 垂直定线 ValignVO_310

        void OpenVCLSubItem_310_Click(object sender, EventArgs e)
        {
            try
            {
                ValignVOGetter_310 getter = new ValignVOGetter_310();
                // 24 matches SaveVCLSubItem_310.
                List<IDataVO> reList = OpenFileHelper(Config.AppPath + "\\Config\\Position\\Position_310.xml", "*.VCL|*.VCL", getter, 24);
                List<string> list = Obj2Str(reList);
                Write2RichTextBox(richTextBox, list, true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion
        #region 编码 CodeVO_310

        void OpenLIBSubItem_310_Click(object sender, EventArgs e)
        {
            try
            {
                CodeVOGetter_310 getter = new CodeVOGetter_310();
                // 16 matches SaveLIBSubItem_310. The LIB saver pads to 500 records, so reading a
                // saved file shows the blank entries too.
                List<IDataVO> reList = OpenFileHelper(Config.AppPath + "\\Config\\Position\\Position_310.xml", "*.LIB|*.LIB", getter, 16);
                List<string> list = Obj2Str(reList);
                Write2RichTextBox(richTextBox, list, true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion
        #endregion
        #region NTS330RM OK
        #region 测量数据 RAWDataVO_330RM_
        
        void OpenRAWSubItem_330RM_Click(object sender, EventArgs e)
        {
            try
            {
                RAWDataVOGetter_330RM rAWDataVOGetter_310 = new RAWDataVOGetter_330RM();
                // Same flow as the 310 RAW opener, but with the 330RM getter and
                // Position_330RM.xml.
                List<IDataVO> list = OpenFileHelper(Config.AppPath + "Config\\Position\\Position_330RM.xml", "*.RAW|*.RAW", rAWDataVOGetter_310, 64);

                if (null == list)
                {
                    return;
                }
                List<IDataDO> reList = ConversionOperate.ConvertVO2DO(list);
                Write2RichTextBox(richTextBox, Obj2Str(reList), true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion
        #region 坐标数据 PointsVO_330RM

        void OpenPTSSubItem_330RM_Click(object sender, EventArgs e)
        {
            try
            {
                PointsVOGetter_330RM pointsVOGetter = new PointsVOGetter_330RM();
                // 64 matches SavePTSSubItem_330RM.
                List<IDataVO> list = OpenFileHelper(Config.AppPath + "Config\\Position\\Position_330RM.xml", "*.PTS|*.PTS", pointsVOGetter, 64);

                if (null == list)
                {
                    return;
                }
                Write2RichTextBox(richTextBox, Obj2Str(list), true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion

        #region 水平定线 HalignVO_330RM

        void OpenHALSubItem_330RM_Click(object sender, EventArgs e)
        {
            try
            {
                HalignVOGetter_330RM getter = new HalignVOGetter_330RM();
                // For 330RM the horizontal alignment count is 64, not the 44 used for the 310.
                List<IDataVO> reList = OpenFileHelper(Config.AppPath + "Config\\Position\\Position_330RM.xml", "*.HAL|*.HAL", getter, 64);
                List<string> list = Obj2Str(reList);
                Write2RichTextBox(richTextBox, list, true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion
        #region 垂直定线 ValignVO_330RM

        void OpenVCLSubItem_330RM_Click(object sender, EventArgs e)
        {
            try
            {
                ValignVOGetter_330RM getter = new ValignVOGetter_330RM();
                // 32 matches SaveVCLSubItem_330RM. The 310 layout uses 24.
                List<IDataVO> reList = OpenFileHelper(Config.AppPath + "Config\\Position\\Position_330RM.xml", "*.VCL|*.VCL", getter, 32);
                List<string> list = Obj2Str(reList);
                Write2RichTextBox(richTextBox, list, true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion
        #region 编码 CodeVO_330RM

        void OpenCODSubItem_330RM_Click(object sender, EventArgs e)
        {
            try
            {
                CodeVOGetter_330RM codeVOGetter = new CodeVOGetter_330RM();
                // 330RM code files use the .COD extension with count 16, and SaveLIBSubItem_330RM
                // writes them.
                List<IDataVO> reList = OpenFileHelper(Config.AppPath + "Config\\Position\\Position_330RM.xml", "*.COD|*.COD", codeVOGetter, 16);
                List<string> list = Obj2Str(reList);
                Write2RichTextBox(richTextBox, list, true);
                //运行时文本框不可修改
                RichTextReadOnly(richTextBox, true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("OpenErrorHint", "none"));
            }
        }
        #endregion
        #endregion
        #endregion
        #region Save
        #region 310
        #region PointsVO_310 坐标数据

        void SavePTSSubItem_310_Click(object sender, EventArgs e)
        {
            try
            {
                // Builds the 310 coordinate records from the parsed points and writes them all in
                // one call after the loop.
                List<IDataVO> list = new List<IDataVO>();
                // A null result means SavePTS has already told the user, or the user cancelled, so
                // this returns quietly.
                List<CoordVO> coordVOs = SavePTS();
                if (coordVOs == null)
                {
                    return;
                }
                foreach (CoordVO c in coordVOs)
                {
                    PointsVO_310 p310 = new PointsVO_310();
                    // Flag 0x7E and Unit 0x6D are fixed on every 310 point record. Only the name,
                    // code and coordinates come from the box.
                    p310.Flag = 0x7E;
                    // The name and code are not trimmed here, unlike the 330RM saver, so
                    // surrounding spaces from the text are kept.
                    p310.PointName = c.PointName;
                    p310.Code = c.Code;
                    // E, N and Z are parsed with the current culture. A value that does not parse
                    // throws, and the save-error hint appears before any file dialog.
                    p310.E = Double.Parse(c.E);
                    p310.N = Double.Parse(c.N);
                    p310.Z = Double.Parse(c.Z);
                    p310.Unit = 0x6D;

                    list.Add(p310);
                }
                // Count 64 and fill byte 32 are passed for every record.
                SaveFileHelper(Config.AppPath + "\\Config\\Position\\Position_310.xml", "*.PTS|*.PTS", list, 64, 32);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SaveErrorHint", "none"));
            }
        }
        #endregion
        #region CodeVO_310
        void SaveLIBSubItem_310_Click(object sender, EventArgs e)
        {
            try
            {
                // Each line of the box, blank ones included, becomes one code entry in box order.
                List<string> codeList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (codeList == null || codeList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                List<IDataVO> list = new List<IDataVO>();
                int num = 1;
                foreach (string c in codeList)
                {
                    CodeVO_310 codeVO_310 = new CodeVO_310();
                    // Int2StrHelper gives three-digit numbers, so the first entries are "001",
                    // "002", and so on.
                    codeVO_310.Num = Int2StrHelper(num);
                    codeVO_310.Comma = 0x2C;
                    codeVO_310.Code = c;
                    // Comma, DHex and AHex are fixed bytes written around each code. Only Num and
                    // Code vary between records.
                    codeVO_310.DHex = 0x0D;
                    codeVO_310.AHex = 0x0A;

                    list.Add(codeVO_310);

                    num++;

                }
                // Pads the list to 500 entries with blank codes. Three typed codes give num = 4,
                // so entries 4 to 500 (497 blanks) are added. With 500 or more codes no padding is
                // added.
                for (int i = num; i < 501; i++)
                {
                    CodeVO_310 codeVO_310 = new CodeVO_310();
                    codeVO_310.Num = Int2StrHelper(i);
                    codeVO_310.Comma = 0x2C;
                    codeVO_310.Code = "";
                    codeVO_310.DHex = 0x0D;
                    codeVO_310.AHex = 0x0A;
                    list.Add(codeVO_310);
                }
                // Count 16 and fill byte 32, the same as OpenLIBSubItem_310 uses for reading.
                SaveFileHelper(Config.AppPath + "\\Config\\Position\\Position_310.xml", "*.LIB|*.LIB", list, 16, 32);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SaveErrorHint", "none"));
            }
        }
        #endregion
        #region HalignVO_310
        void SaveHALSubItem_310_Click(object sender, EventArgs e)
        {
            try
            {
                // Each line has the form "<type> <v0>,<v1>,...", with one space between the
                // element type and the values.
                List<string> strList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (strList == null || strList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                List<IDataVO> list = new List<IDataVO>();
                foreach (string c in strList)
                {
                    HalignVO_310 halignVO_310 = new HalignVO_310();
                    // The line is split on every space, so only the piece right after the first
                    // space is read as values. A double space leaves that piece empty, and its
                    // parse throws.
                    String[] strs0 = c.Split(new char[] { ' ' });
                    // HalignHelper.GetIntFlag turns the type word into the record's Type value.
                    halignVO_310.Type = HalignHelper.GetIntFlag(strs0[0]);

                    String[] strs = strs0[1].Split(new char[] { ',' });
                    if (strs.Length > 0)
                    {
                        halignVO_310.D0 = Double.Parse(strs[0]);
                    }
                    if (strs.Length > 1)
                    {
                        halignVO_310.D1 = Double.Parse(strs[1]);
                    }
                    if (strs.Length > 2)
                    {
                        halignVO_310.D2 = Double.Parse(strs[2]);
                    }
                    if (strs.Length > 3)
                    {
                        // Only the fourth value is converted, with DuString2Rad. The 330RM saver
                        // converts the same position with DuString2Miao.
                        halignVO_310.D3 = ConversionOperate.DuString2Rad(Double.Parse(strs[3]));
                    }
                    if (strs.Length > 4)
                    {
                        halignVO_310.D4 = Double.Parse(strs[4]);
                    }
                    list.Add(halignVO_310);
                }
                // Count 44 and fill byte 32 are the values OpenHALSubItem_310 reads with.
                SaveFileHelper(Config.AppPath + "\\Config\\Position\\Position_310.xml", "*.HAL|*.HAL", list, 44, 32);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SaveErrorHint", "none"));
            }
        }
        #endregion
        #region ValignVO_310
        void SaveVCLSubItem_310_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> strList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (strList == null || strList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                List<IDataVO> list = new List<IDataVO>();
                foreach (string c in strList)
                {
                    ValignVO_310 valignVO_310 = new ValignVO_310();
                    // Every line must have at least three comma fields. With fewer, strs[2] throws
                    // and the save-error hint appears. Extra fields are ignored.
                    String[] strs = c.Split(new char[] { ',' });
                    // Values are parsed as doubles with the current culture and stored without
                    // conversion.
                    valignVO_310.D0 = Double.Parse(strs[0]);
                    valignVO_310.D1 = Double.Parse(strs[1]);
                    valignVO_310.D2 = Double.Parse(strs[2]);

                    list.Add(valignVO_310);
                }
                // Count 24 and fill byte 32 match OpenVCLSubItem_310.
                SaveFileHelper(Config.AppPath + "\\Config\\Position\\Position_310.xml", "*.VCL|*.VCL", list, 24, 32);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SaveErrorHint", "none"));
            }
        }
        #endregion
        #endregion
        #region 330RM
        #region PointsVO_330RM 坐标数据

        void SavePTSSubItem_330RM_Click(object sender, EventArgs e)
        {
            try
            {
                List<IDataVO> list = new List<IDataVO>();
                List<CoordVO> coordVOs = SavePTS();
                if (coordVOs == null)
                {
                    return;
                }
                foreach (CoordVO c in coordVOs)
                {
                    PointsVO_330RM p330RM = new PointsVO_330RM();
                    // The 330RM records trim the name and code, so " P1 " is stored as "P1".
                    p330RM.PointName = c.PointName.Trim();
                    p330RM.Code = c.Code.Trim();
                    p330RM.E = Double.Parse(c.E);
                    p330RM.N = Double.Parse(c.N);
                    p330RM.Z = Double.Parse(c.Z);
                    // Every point gets State 1 and UnitDist 0. Only the name, code and E/N/Z vary.
                    p330RM.State = 1;
                    p330RM.UnitDist = 0x00;

                    list.Add(p330RM);
                }
                // Fill byte 0 here, where the 310 saver uses 32. The returned path is used just
                // below.
                string fileName = SaveFileHelper(Config.AppPath + "\\Config\\Position\\Position_330RM.xml", "*.PTS|*.PTS", list, 64, 0);
                // The companion name is the saved name with its extension changed to RAW, so
                // "JOB1.PTS" and "job1.pts" give "JOB1.RAW" and "job1.RAW".
                string newName = Path.ChangeExtension(fileName, "RAW");
                // FileUtil.NewFileRude creates the RAW file named beside the saved PTS file. A
                // hint message is then shown.
                FileUtil.NewFileRude(newName);
                MessageBox.Show(Config.LanguageMap.GetValue("SavePTSSubItem_330RM_Hint", "none")); 
                
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SaveErrorHint", "none"));
            }
        }
        #endregion
        #region HalignVO_330RM
        /// <summary>
        /// Maps a horizontal element word to a 330RM state: the element kind goes in bits 24 and
        /// up, and the low part is 1.
        /// </summary>
        private int GetHALState(string stateStr)
        {
            int state = 0;
            switch (stateStr.Trim())
            {
                case "start":
                    // "start" gives 1 + 16777216 = 16777217. "line" gives 33554433, "arc" 50331649
                    // and "spiral" 67108865.
                    state = 1 + (1 << 24);
                    break;
                case "line":
                    state = 1 + (2 << 24);
                    break;
                case "arc":
                    state = 1 + (3 << 24);
                    break;
                case "spiral":
                    state = 1 + (4 << 24);
                    break;
                // Any other word, including one in a different letter case, leaves the state at 0.
                // The line is still saved with state 0.
                default:
                    break;
            }
            return state;
        }

        void SaveHALSubItem_330RM_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> strList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (strList == null || strList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                List<IDataVO> list = new List<IDataVO>();
                foreach (string c in strList)
                {
                    HalignVO_330RM halignVO_330RM = new HalignVO_330RM();
                    String[] strs0 = c.Split(new char[] { ' ' });
                    // The element word is trimmed before matching, but the line is still split on
                    // single spaces, as in the 310 saver.
                    halignVO_330RM.State = GetHALState(strs0[0]);

                    String[] strs = strs0[1].Split(new char[] { ',' });
                    if (strs.Length > 0)
                    {
                        halignVO_330RM.D0 = Double.Parse(strs[0]);
                    }
                    if (strs.Length > 1)
                    {
                        halignVO_330RM.D1 = Double.Parse(strs[1]);
                    }
                    if (strs.Length > 2)
                    {
                        halignVO_330RM.D2 = Double.Parse(strs[2]);
                    }
                    if (strs.Length > 3)
                    {
                        // The fourth value goes through DuString2Miao instead of the 310's
                        // DuString2Rad. The other values are stored as parsed.
                        halignVO_330RM.D3 = ConversionOperate.DuString2Miao(Double.Parse(strs[3]));
                    }
                    if (strs.Length > 4)
                    {
                        halignVO_330RM.D4 = Double.Parse(strs[4]);
                    }
                    list.Add(halignVO_330RM);
                }
                // Count 64 and fill byte 0, matching OpenHALSubItem_330RM.
                SaveFileHelper(Config.AppPath + "\\Config\\Position\\Position_330RM.xml", "*.HAL|*.HAL", list, 64, 0);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SaveErrorHint", "none"));
            }
        }
        #endregion
        #region ValignVO_330RM

        void SaveVCLSubItem_330RM_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> strList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (strList == null || strList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                List<IDataVO> list = new List<IDataVO>();
                foreach (string c in strList)
                {
                    ValignVO_330RM valignVO_330RM = new ValignVO_330RM();
                    String[] strs = c.Split(new char[] { ',' });
                    // Every vertical record gets state 1 + (1 << 24) = 16777217, the same value
                    // GetHALState gives for "start".
                    valignVO_330RM.State = 1 + (1 << 24);
                    valignVO_330RM.D0 = Double.Parse(strs[0]);
                    valignVO_330RM.D1 = Double.Parse(strs[1]);
                    valignVO_330RM.D2 = Double.Parse(strs[2]);
                    list.Add(valignVO_330RM);
                }
                // Count 32 and fill byte 0, matching OpenVCLSubItem_330RM.
                SaveFileHelper(Config.AppPath + "\\Config\\Position\\Position_330RM.xml", "*.VCL|*.VCL", list, 32, 0);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SaveErrorHint", "none"));
            }
        }
        #endregion
        #region CodeVO_330RM

        void SaveLIBSubItem_330RM_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> codeList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (codeList == null || codeList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                List<IDataVO> list = new List<IDataVO>();
                foreach (string c in codeList)
                {
                    CodeVO_330RM codeVO_330RM = new CodeVO_330RM();
                    // Each code is stored with state 1 and its text as typed. Unlike the 310 LIB
                    // saver, there is no numbering and no padding to 500.
                    codeVO_330RM.State = 1;
                    codeVO_330RM.Code = c;

                    list.Add(codeVO_330RM);
                }
                // Count 16 and fill byte 0, matching OpenCODSubItem_330RM.
                SaveFileHelper(Config.AppPath + "\\Config\\Position\\Position_330RM.xml", "*.COD|*.COD", list, 16, 0);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("SaveErrorHint", "none"));
            }
        }
        #endregion
        #endregion
        #region Other
        /// <summary>
        /// Left-pads to three digits: 7 gives "007" and 42 gives "042". 150, 999 and 1000 are
        /// returned unpadded through the later returns.
        /// </summary>
        private string Int2StrHelper(int i)
        {
            if (i < 10)
            {
                return "00" + i.ToString();
            }
            if (9 < i && i < 100)
            {
                return "0" + i.ToString();
            }
            // 999 fails this test and reaches the final return, which gives the same "999". The
            // result is unchanged.
            if (99 < i && i < 999)
            {
                return i.ToString();
            }
            return i.ToString();
        }
        #endregion
        #endregion
        #endregion

        #region 计算机数据
        /// <summary>
        /// 坐标格式自定义转换
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void ConverSelfSubItem_1_Click(object sender, EventArgs e)
        {

            try
            {
                // The converted list replaces the box contents. The earlier text is not kept.
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                // The two formats differ only in the order of N and E, so going by these strings,
                // "P1,100,200,10,C" comes out as "P1,200,100,10,C".
                string fromStr = @"PointName,N,E,Z,Code";
                string toStr = @"PointName,E,N,Z,Code";
                Write2RichTextBox(richTextBox, Conver2AimOrderCoordListHelper(dataList, fromStr, toStr), true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        void ConverSelfSubItem_2_Click(object sender, EventArgs e)
        {

            try
            {
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                // Reads E,N order and writes the code second. Going by these strings,
                // "P1,200,100,10,C" becomes "P1,C,200,100,10".
                string fromStr = @"PointName,E,N,Z,Code";
                string toStr = @"PointName,Code,E,N,Z";
                Write2RichTextBox(richTextBox, Conver2AimOrderCoordListHelper(dataList, fromStr, toStr), true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        void ConverSelfSubItem_3_Click(object sender, EventArgs e)
        {
            try
            {//坐标转换
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                //设置界面
                CoordConverFrm frm = new CoordConverFrm();
                // The user picks both the source and the target order. Closing the dialog any way
                // other than OK leaves the box unchanged.
                frm.ShowDialog();
                if (frm.DialogResult == DialogResult.OK)
                {
                    String fromStr = frm.fromStr;
                    String toStr = frm.toStr;
                    Write2RichTextBox(richTextBox, Conver2AimOrderCoordListHelper(dataList, fromStr, toStr), true);
                }
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        /// <summary>
        /// 坐标格式转换
        /// </summary>
        /// <param name="currentCoordList">要处理的坐标内容</param>
        /// <param name="currentCoordFormat">当前坐标格式</param>
        /// <param name="converCoordFormat">目标坐标格式</param>
        /// <returns>转换之后坐标集合</returns>
        private List<string> Conver2AimOrderCoordListHelper(List<string> currentCoordList, string currentCoordFormat, string converCoordFormat)
        {
            // Converts in two steps: CoordVO records parsed with the source order, then text
            // written with the target order. Both steps use CoordConverHandle, so field names must
            // match between the two format strings.
            List<CoordVO> coordVOs = CoordConverHandle.ConverStrings2List(currentCoordFormat, currentCoordList);
            List<string> list = CoordConverHandle.ConverList2Strings(converCoordFormat, coordVOs);
            return list;
        }

        /// <summary>
        /// 导出CASS
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void CASSSubItem_1_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                // The box lines are read as name,N,E,Z,code. Where the CASS output goes is decided
                // by CoordData2CASS, not by this form.
                string currentCoordFormat = @"PointName,N,E,Z,Code";

                CoordData2CASS cs = new CoordData2CASS();
                cs.Conver2CASS(currentCoordFormat, dataList);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        /// <summary>
        /// 导出CASS
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void CASSSubItem_2_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                // The same as the first CASS item, but the lines are read in E,N order.
                string currentCoordFormat = @"PointName,E,N,Z,Code";

                CoordData2CASS cs = new CoordData2CASS();
                cs.Conver2CASS(currentCoordFormat, dataList);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        /// <summary>
        /// 导出CASS
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void CASSSubItem_3_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                //设置界面
                CoordData2CASSFrm frm = new CoordData2CASSFrm();
                // The source order comes from the dialog's fromStr. Nothing is exported unless it
                // returns OK.
                frm.ShowDialog();
                if (frm.DialogResult == DialogResult.OK)
                {
                    String fromStr = frm.fromStr;

                    CoordData2CASS cs = new CoordData2CASS();
                    cs.Conver2CASS(fromStr, dataList);
                }
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        /// <summary>
        /// 导出DXF
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void DXFSubItem_1_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                // DXF export mirrors the CASS items: fixed N,E order here, E,N next, then a
                // user-chosen order.
                string currentCoordFormat = @"PointName,N,E,Z,Code";

                CoordData2DXF cd = new CoordData2DXF();
                cd.Conver2DXF(currentCoordFormat, dataList);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        /// <summary>
        /// 导出DXF
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void DXFSubItem_2_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                // Lines are read as name,E,N,Z,code.
                string currentCoordFormat = @"PointName,E,N,Z,Code";

                CoordData2DXF cd = new CoordData2DXF();
                cd.Conver2DXF(currentCoordFormat, dataList);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        /// <summary>
        /// 导出DXF
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void DXFSubItem_3_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoDataInWinHint", "none"));
                    return;
                }
                //设置界面
                CoordData2DXFFrm frm = new CoordData2DXFFrm();
                // Only fromStr is taken from the dialog. CoordData2DXF decides the output.
                frm.ShowDialog();
                if (frm.DialogResult == DialogResult.OK)
                {
                    String fromStr = frm.fromStr;

                    CoordData2DXF cs = new CoordData2DXF();
                    cs.Conver2DXF(fromStr, dataList);
                }
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        #endregion

        #region 其它工具
        /// <summary>
        /// 水平角垂直角互换
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void RAWConvertHVMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // Re-parses the box text into records rather than using the last opened file, so
                // edits in the box are included.
                List<IDataDO> rawList = GetDataDOListMem();
                if (rawList == null || rawList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoRAWDataInWinHint", "none"));
                    return;
                }


                // Swaps Hor and Vort in place for backsight and survey distance and angle records.
                // Station and coordinate records pass through unchanged.
                foreach (IDataDO data in rawList)
                {
                    if (data is RAWDistanceDO_BS)
                    {
                        RAWDistanceDO_BS bs = data as RAWDistanceDO_BS;
                        double temp = bs.Hor;
                        bs.Hor = bs.Vort;
                        bs.Vort = temp;
                    }
                    if (data is RAWAngleDO_BS)
                    {
                        RAWAngleDO_BS bs = data as RAWAngleDO_BS;
                        double temp = bs.Hor;
                        bs.Hor = bs.Vort;
                        bs.Vort = temp;
                    }
                    if (data is RAWDistanceDO_SS)
                    {
                        RAWDistanceDO_SS ss = data as RAWDistanceDO_SS;
                        double temp = ss.Hor;
                        ss.Hor = ss.Vort;
                        ss.Vort = temp;
                    }
                    if (data is RAWAngleDO_SS)
                    {
                        RAWAngleDO_SS ss = data as RAWAngleDO_SS;
                        double temp = ss.Hor;
                        ss.Hor = ss.Vort;
                        ss.Vort = temp;
                    }

                }

                // The whole box is rewritten from each record's ToString. Lines that
                // GetDataDOListMem does not turn into records are absent from the result.
                Write2RichTextBox(richTextBox, Obj2Str(rawList), true);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }

        private void RAWConverSelfMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // Writes one comma row per survey distance record. Survey angle-only and
                // coordinate records add no row.
                List<IDataDO> dataList = GetDataDOListMem();
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoRAWDataInWinHint", "none"));
                    return;
                }
                StringBuilder str = new StringBuilder();

                // Station and backsight values carry forward. Each row uses the most recent
                // station and backsight seen before it in the list.
                string stationName = null;
                double instrumentHeight = 0;
                string backSightName = null;
                double backSightHor = 0;
                foreach (IDataDO data in dataList)
                {
                    if (data is RAWStationDO)
                    {
                        RAWStationDO stationDO = data as RAWStationDO;
                        stationName = stationDO.PointName;
                        instrumentHeight = stationDO.InstrumentHeight;
                    }
                    if (data is RAWDistanceDO_BS)
                    {
                        RAWDistanceDO_BS distanceDO = data as RAWDistanceDO_BS;
                        backSightName = distanceDO.PointName;

                        backSightHor = distanceDO.Hor;
                    }
                    if (data is RAWAngleDO_BS)
                    {
                        RAWAngleDO_BS angleDO = data as RAWAngleDO_BS;
                        backSightName = angleDO.PointName;

                        backSightHor = angleDO.Hor;
                    }
                    if (data is RAWDistanceDO_SS)
                    {
                        RAWDistanceDO_SS ss = data as RAWDistanceDO_SS;
                        // Before any station or backsight record is read, stationName and backSightName are null and
                        // become empty fields in the row.
                        string line = stationName + "," +
                            backSightName + "," +
                            backSightHor.ToString("0.0000") + "," +
                            instrumentHeight.ToString("0.000") + "," +
                            ss.PointName + "," +
                            ss.PrismHeight.ToString("0.000") + "," +
                            ss.Sd.ToString("0.000") + "," +
                            ss.Hor.ToString("0.0000") + "," +
                            ss.Vort.ToString("0.0000") + "," +
                            ss.Code + "\r\n";

                        // For station P1 with height 1.5, backsight B1 at Hor 90.1234, and survey
                        // point S1 with prism 1.8, Sd 25.5, Hor 45, Vort 88.5 and code C, the row
                        // is "P1,B1,90.1234,1.500,S1,1.800,25.500,45.0000,88.5000,C".
                        str.Append(line);
                    }
                }


                //保存数据
                string fileName = CommonUtil.SaveFileDlg(@"*.txt|*.txt");
                // The rows are written only after the whole list is built, so a parse failure
                // earlier writes no file.
                FileUtil.Write2NewFile(str.ToString(), fileName);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        /// <summary>
        /// 测量数据转CFG文件
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void RAWConvert2CfgMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // Builds the cfg text: four header lines, then a block per station followed by its
                // backsight and survey distance lines.
                List<IDataDO> dataList = GetDataDOListMem();
                if (dataList == null || dataList.Count < 1)
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("NoRAWDataInWinHint", "none"));
                    return;
                }
                StringBuilder str = new StringBuilder();

                // The four header lines come from the language map, so the first lines of a cfg
                // file change with the chosen language.
                str.Append(Config.LanguageMap.GetValue("FormatHint", "none") + "\r\n");
                str.Append(Config.LanguageMap.GetValue("StationHint", "none") + "\r\n");
                str.Append(Config.LanguageMap.GetValue("BackSightPoint", "none") + "\r\n");
                str.Append(Config.LanguageMap.GetValue("SurveyPoint", "none") + "\r\n");

                // E and N hold the last station's coordinates as text and start empty. A backsight
                // before any station gets two empty fields.
                string E = "";
                string N = "";
                #region 保存数据
                foreach (IDataDO data in dataList)
                {
                    if (data is RAWStationDO)
                    {
                        RAWStationDO stationDO = data as RAWStationDO;
                        // A line holding "0" comes before each station line. The station line ends
                        // with a comma before "\r\n".
                        string line = "0\r\n" +
                            stationDO.PointName + "," +
                            stationDO.Code + "," +
                            stationDO.InstrumentHeight.ToString("0.000") + "," +
                            stationDO.E.ToString("0.000") + "," +
                            stationDO.N.ToString("0.000") + "," +
                            stationDO.Z.ToString("0.000") + ",\r\n";

                        str.Append(line);
                        //后视参考测站点
                        E = stationDO.E.ToString("0.000");
                        N = stationDO.N.ToString("0.000");
                    }
                    if (data is RAWDistanceDO_BS)
                    {
                        RAWDistanceDO_BS distanceDO = data as RAWDistanceDO_BS;
                        // Field order is Hd, Vort, Hor, Vd. These are read from the record object.
                        // The parser below sets only Sd, Vort and Hor from the text.
                        string line = distanceDO.PointName + "," +
                            distanceDO.Code + "," +
                            distanceDO.Hd.ToString("0.000") + "," +
                            distanceDO.Vort.ToString("0.0000") + "," +
                            distanceDO.Hor.ToString("0.0000") + "," +
                            distanceDO.Vd.ToString("0.000") + "," +
                            distanceDO.PrismHeight.ToString("0.000") + "," +
                            E + "," + N + ",\r\n";

                        str.Append(line);
                    }
                    if (data is RAWDistanceDO_SS)
                    {
                        RAWDistanceDO_SS ss = data as RAWDistanceDO_SS;
                        // Survey lines have the same fields as backsight lines but no station E,N.
                        // Angle-only and coordinate records are skipped in cfg output.
                        string line = ss.PointName + "," +
                            ss.Code + "," +
                           ss.Hd.ToString("0.000") + "," +
                           ss.Vort.ToString("0.0000") + "," +
                            ss.Hor.ToString("0.0000") + "," +
                            ss.Vd.ToString("0.000") + "," +
                            ss.PrismHeight.ToString("0.000") + ",\r\n";

                        str.Append(line);
                    }
                }
                #endregion

                // As in the txt export, the file is chosen and written only after the whole text
                // is built.
                string fileName = CommonUtil.SaveFileDlg(@"*.cfg|*.cfg");
                FileUtil.Write2NewFile(str.ToString(), fileName);
            }
            catch (Exception)
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ConvertErrorHint", "none"));
            }
        }
        /// <summary>
        /// 获取数据
        /// </summary>
        /// <returns></returns>
        private List<IDataDO> GetDataDOListMem()
        {
            // Parses the box back into RAW records. Each record line is read together with the
            // line after it, which carries its measured values.
            List<IDataDO> list = new List<IDataDO>();
            try
            {
                List<string> dataList = CommonUtil.ConverText2List(RichTextStr(richTextBox.Text), "\n");
                //转换成对象
                // Each line is read with the line after it, so the last line starts no record.
                for (int i = 0; i < dataList.Count - 1; i++)
                {
                    string str = dataList[i];

                    // A line shorter than 8 characters makes Substring throw. The catch below
                    // passes that on, so the callers show their error rather than partial data.
                    string rawDataType = str.Substring(0, 8).Trim();
                    string fields = str.Substring(8);
                    string[] strs = fields.Split(new char[] { ',' });

                    // The measurement lines (SD, HV, XYZ) also take a turn as str. None matches
                    // the STN, BS or SS tests, so they add no record themselves.
                    string nextStr = dataList[i + 1];
                    string nextDataType = nextStr.Substring(0, 8).Trim();
                    string nextFields = nextStr.Substring(8);
                    string[] nextStrs = nextFields.Split(new char[] { ',' });

                    // The test is whether "STN" starts with the type, so "STN", "ST" and "S"
                    // match, and so does a type column that is all spaces.
                    if ("STN".StartsWith(rawDataType))
                    {
                        RAWStationDO rDO = new RAWStationDO();
                        rDO.Flag = PointType.STATION;
                        rDO.PointName = strs[0];
                        // Values are parsed as Single with the current culture. A number using
                        // another decimal separator throws, and the conversion fails.
                        rDO.InstrumentHeight = Single.Parse(strs[1]);
                        rDO.Code = strs[2];

                        // E, N and Z come from the next line whatever its type. For "STN
                        // P1,1.5,X" followed by "XYZ     100,200,10" this gives E=100, N=200,
                        // Z=10.
                        rDO.E = Single.Parse(nextStrs[0]);
                        rDO.N = Single.Parse(nextStrs[1]);
                        rDO.Z = Single.Parse(nextStrs[2]);

                        list.Add(rDO);
                    }
                    // A backsight becomes a distance, coordinate or angle record depending on the
                    // next line's type. If none of SD, XYZ or HV follows, no record is added.
                    if (rawDataType.StartsWith("BS"))
                    {//后视点
                        if ("SD".Equals(nextDataType))
                        {
                            //斜距(RAW_DISTANCE)
                            RAWDistanceDO_BS distanceDO_BS = new RAWDistanceDO_BS();
                            distanceDO_BS.Flag = PointType.BACKSIGHT;
                            distanceDO_BS.TypeFlag = DataType.DISTANCE;

                            distanceDO_BS.PointName = strs[0];
                            distanceDO_BS.PrismHeight = Single.Parse(strs[1]);
                            distanceDO_BS.Code = strs[2];

                            // In SD and HV lines the first value is the vertical angle and the
                            // second the horizontal. For SD the third is the slope distance.
                            distanceDO_BS.Vort = Single.Parse(nextStrs[0]);
                            distanceDO_BS.Hor = Single.Parse(nextStrs[1]);
                            distanceDO_BS.Sd = Single.Parse(nextStrs[2]);

                            list.Add(distanceDO_BS);
                        }
                        //如果测量数据中包含大地坐标数据时
                        if ("XYZ".Equals(nextDataType))
                        {//后视点坐标

                            RAWCoordinateDO_BS coordinateDO_BS = new RAWCoordinateDO_BS();
                            coordinateDO_BS.Flag = PointType.BACKSIGHT;
                            coordinateDO_BS.TypeFlag = DataType.COORDINATE;

                            coordinateDO_BS.PointName = strs[0];
                            coordinateDO_BS.PrismHeight = Single.Parse(strs[1]);
                            coordinateDO_BS.Code = strs[2];

                            coordinateDO_BS.E = Single.Parse(nextStrs[0]);
                            coordinateDO_BS.N = Single.Parse(nextStrs[1]);
                            coordinateDO_BS.Z = Single.Parse(nextStrs[2]);

                            list.Add(coordinateDO_BS);
                        }
                        if ("HV".Equals(nextDataType))
                        {
                            RAWAngleDO_BS angleDO_BS = new RAWAngleDO_BS();
                            angleDO_BS.Flag = PointType.BACKSIGHT;
                            angleDO_BS.TypeFlag = DataType.ANGLE;

                            angleDO_BS.PointName = strs[0];
                            angleDO_BS.PrismHeight = Single.Parse(strs[1]);
                            angleDO_BS.Code = strs[2];

                            angleDO_BS.Vort = Single.Parse(nextStrs[0]);
                            angleDO_BS.Hor = Single.Parse(nextStrs[1]);

                            list.Add(angleDO_BS);
                        }
                    }
                    // Survey records follow the same SD/XYZ/HV rule as backsights, with
                    // SURVEYSIGHT flags instead.
                    if (rawDataType.StartsWith("SS"))
                    {

                        if ("SD".Equals(nextDataType))
                        {
                            RAWDistanceDO_SS distanceDO_SS = new RAWDistanceDO_SS();
                            distanceDO_SS.Flag = PointType.SURVEYSIGHT;
                            distanceDO_SS.TypeFlag = DataType.DISTANCE;

                            distanceDO_SS.PointName = strs[0];
                            distanceDO_SS.PrismHeight = Single.Parse(strs[1]);
                            distanceDO_SS.Code = strs[2];

                            distanceDO_SS.Vort = Single.Parse(nextStrs[0]);
                            distanceDO_SS.Hor = Single.Parse(nextStrs[1]);
                            distanceDO_SS.Sd = Single.Parse(nextStrs[2]);

                            list.Add(distanceDO_SS);
                        }
                        if ("XYZ".Equals(nextDataType))
                        {

                            RAWCoordinateDO_SS coordinateDO_SS = new RAWCoordinateDO_SS();
                            coordinateDO_SS.Flag = PointType.SURVEYSIGHT;
                            coordinateDO_SS.TypeFlag = DataType.COORDINATE;

                            coordinateDO_SS.PointName = strs[0];
                            coordinateDO_SS.PrismHeight = Single.Parse(strs[1]);
                            coordinateDO_SS.Code = strs[2];

                            coordinateDO_SS.E = Single.Parse(nextStrs[0]);
                            coordinateDO_SS.N = Single.Parse(nextStrs[1]);
                            coordinateDO_SS.Z = Single.Parse(nextStrs[2]);

                            list.Add(coordinateDO_SS);
                        }
                        if ("HV".Equals(nextDataType))
                        {

                            RAWAngleDO_SS angleDO_SS = new RAWAngleDO_SS();
                            angleDO_SS.Flag = PointType.SURVEYSIGHT;
                            angleDO_SS.TypeFlag = DataType.ANGLE;

                            angleDO_SS.PointName = strs[0];
                            angleDO_SS.PrismHeight = Single.Parse(strs[1]);
                            angleDO_SS.Code = strs[2];

                            angleDO_SS.Vort = Single.Parse(nextStrs[0]);
                            angleDO_SS.Hor = Single.Parse(nextStrs[1]);

                            list.Add(angleDO_SS);
                        }
                    }
                }
            }
            catch (Exception)
            {
                // Any failure is passed on unchanged, so a single bad line aborts the whole parse
                // and returns no partial list.
                throw;
            }
            return list;
        }
        #endregion

        #region 帮助
        /// <summary>
        /// 关于
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void AboutSubItem_Click(object sender, EventArgs e)
        {
            // The About dialog comes from the base form.
            About(sender, e);
        }
        /// <summary>
        /// 语言
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void LanguageSubItem_Click(object sender, EventArgs e)
        {
            // Language switching is handled by the base form. Messages here are looked up through
            // Config.LanguageMap at the moment they are shown.
            Language(sender,e);
        }

        #endregion

        #region 一般工具
        /// <summary>
        /// 文本框内容处理
        /// </summary>
        /// <param name="content"></param>
        /// <returns></returns>
        public static string RichTextStr(string content)
        {
            // Every reader of the box passes its text through here before splitting on "\n".
            // StringUtil.EnterOperateN decides how the box's line breaks are normalised for all of
            // them.
            return StringUtil.EnterOperateN(content);
        }
        #endregion
    }
}
