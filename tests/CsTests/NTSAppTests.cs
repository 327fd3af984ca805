/*
 * Drives NTSAppMainFrm through its private handlers, called by reflection, and checks the text
 * box, the files written and the dialogs met. Each test gets a new form after the working folder
 * is set to the output folder, Lang.txt is removed and Config.AppInit loads the default language.
 * ClickAnswering runs a handler while a 200 ms timer finds the newest visible dialog and answers
 * it from a queue, recording its title in dialogTexts. A dialog left over after the queue is empty
 * is closed and recorded as unexpected.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using NPOI.HSSF.UserModel;
using NTSApp;
using PelroVia.Assist;
using PelroVia.Utils;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// The jobs run through the real main form's handlers. Dialogs that a handler opens are answered
    /// as a user would: a file name typed and the dialog's accept button pressed.
    /// </summary>
    [Collection("Config")]
    public class NTSAppTests : IDisposable
    {
        private readonly NTSAppMainFrm frm;
        private readonly RichTextBox box;
        /// <summary>
        /// Titles of the dialogs met, in order. An untitled dialog adds an empty string, and a
        /// dialog with no answer left adds "unexpected: " plus its title.
        /// </summary>
        private readonly List<string> dialogTexts = new List<string>();

        public NTSAppTests()
        {
            Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory);
            // With Lang.txt gone, AppInit starts in the default language, so a language saved
            // earlier does not carry over into this test.
            FileUtil.DeleteFile("Lang.txt");
            Config.AppInit("Config/Config.xml");
            frm = new NTSAppMainFrm();
            // The form's fields and handlers are private, so Field and Click look them up by name.
            // A renamed member makes GetField or GetMethod return null, and the call on it then
            // throws.
            box = (RichTextBox)Field("richTextBox");
        }

        public void Dispose()
        {
            frm.Dispose();
        }

        private object Field(string name)
        {
            return typeof(NTSAppMainFrm).GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(frm);
        }

        private void Click(string handler)
        {
            // Passes the form itself as sender, as a menu click would. Dialogs opened here get no
            // answers, so this is used only for handlers that open none.
            typeof(NTSAppMainFrm).GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(frm, new object[] { frm, EventArgs.Empty });
        }

        /// <summary>
        /// While the handler runs, each dialog that opens gets the next answer: a file name for a file
        /// dialog (then its accept button), or its accept button alone for any other dialog.
        /// </summary>
        private void ClickAnswering(string handler, params string[] answers)
        {
            ClickAnswering(frm, handler, answers);
        }

        /// <summary>
        /// An answer "Name=value;..." first fills the named text boxes, or clicks a radio button
        /// given "click".
        /// </summary>
        private void ClickAnswering(Form target, string handler, params string[] answers)
        {
            Queue<string> queue = new Queue<string>(answers);
            bool pending = false;
            Timer timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                // Only the last visible form other than the main form is answered, so with nested
                // dialogs the newest one is handled first.
                Form dialog = Application.OpenForms.Cast<Form>().LastOrDefault(f => f != frm && f.Visible);
                // pending keeps later ticks from taking a new answer until the dequeued one has
                // been applied.
                if (dialog == null || pending)
                {
                    return;
                }
                // More dialogs than answers: the extra one is closed unanswered so that the
                // handler can go on.
                if (queue.Count == 0)
                {
                    dialogTexts.Add("unexpected: " + dialog.Text);
                    dialog.Close();
                    return;
                }
                string answer = queue.Dequeue();
                dialogTexts.Add(dialog.Text);
                pending = true;
                // Answered after this tick returns, so that a dialog the answer opens gets its own ticks.
                dialog.BeginInvoke((Action)(() =>
                {
                    pending = false;
                    // The first combo box that allows typing receives a plain answer, such as a
                    // file name; a DropDownList combo cannot take typed text.
                    ComboBox name = All(dialog).OfType<ComboBox>().FirstOrDefault(c => c.DropDownStyle != ComboBoxStyle.DropDownList);
                    if (answer != null && answer.Contains("="))
                    {
                        // Example: "BeelineRadBtn=click;LineLengthTextBox=100" clicks the radio
                        // button and then sets that text box to 100. Pairs are applied in the
                        // order given, and each name must match a control somewhere in the dialog.
                        foreach (string[] pair in answer.Split(';').Select(p => p.Split('=')))
                        {
                            Control c = All(dialog).First(x => x.Name == pair[0]);
                            // RadioButton.OnClick is protected, so it is called by reflection to
                            // check the button and raise its Click handlers as a user click would.
                            if (c is RadioButton) typeof(RadioButton).GetMethod("OnClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(c, new object[] { EventArgs.Empty }); else c.Text = pair[1];
                        }
                    }
                    else if (name != null && answer != null)
                    {
                        name.Text = answer;
                    }
                    // The button pressed is the dialog's AcceptButton, or else the first button
                    // whose name starts with OK, or else the first button found. A null answer
                    // only presses that button.
                    Button[] buttons = All(dialog).OfType<Button>().ToArray();
                    (dialog.AcceptButton as Button ?? buttons.FirstOrDefault(b => b.Name.StartsWith("OK")) ?? buttons.First()).PerformClick();
                }));
            };
            timer.Start();
            try
            {
                // The handler runs on this thread, and the timer ticks while the handler's modal
                // dialogs pump messages. The finally block disposes the timer even when the
                // handler throws, which reflection wraps in TargetInvocationException.
                target.GetType().GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(target, new object[] { target, EventArgs.Empty });
            }
            finally
            {
                timer.Dispose();
            }
        }

        private static void ClickRow(Form form, string grid, int row, string handler)
        {
            DataGridView view = (DataGridView)All(form).First(c => c.Name == grid);
            // Selecting the row's first visible cell makes that row current. The grid's mouse
            // handler is then called with the grid as sender and null event arguments.
            view.CurrentCell = view.Rows[row].Cells.Cast<DataGridViewCell>().First(c => c.Visible);
            form.GetType().GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(form, new object[] { view, null });
        }

        private static IEnumerable<Control> All(Control parent)
        {
            // Depth-first walk that yields each control before its children, so controls inside
            // panels and group boxes are found too.
            foreach (Control c in parent.Controls)
            {
                yield return c;
                foreach (Control d in All(c))
                {
                    yield return d;
                }
            }
        }

        /// <summary>
        /// A path that does not exist yet, so that a save dialog asks nothing more.
        /// </summary>
        private static string NewPath(string ext)
        {
            // A GUID in "N" form (32 hex digits) as the file name makes a clash with an existing
            // file practically impossible.
            return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ext);
        }

        private string[] Lines()
        {
            // Splits the box text, as RichTextStr returns it, into lines on \n.
            return CommonUtil.ConverText2List(NTSAppMainFrm.RichTextStr(box.Text), "\n").ToArray();
        }

        [Fact]
        public void StartShowsTitleAndMenuTextsFromTheLanguageFile()
        {
            // With no Lang.txt, the default language file supplies the Chinese title and menu
            // texts.
            Assert.Equal("NTS 数据传输与转换", frm.Text);
            MenuStrip menu = (MenuStrip)Field("menuStrip1");
            Assert.Equal("帮助", menu.Items["HelpMenuItem"].Text);
        }

        [Fact]
        public void ConvertSwapsNAndEAndBackAgain()
        {
            box.Text = "P1,100,200,5,TREE\nP2,110,210,6,WALL";
            // SubItem_1 swaps the second and third fields of each line, so P1,100,200 becomes
            // P1,200,100. SubItem_2 then moves the code right after the name.
            Click("ConverSelfSubItem_1_Click");
            Assert.Equal(new[] { "P1,200,100,5,TREE", "P2,210,110,6,WALL" }, Lines());
            Click("ConverSelfSubItem_2_Click");
            Assert.Equal("P1,TREE,200,100,5", Lines()[0]);
        }

        [Fact]
        public void SwapHVAndSelfDefinedTableFromRAWText()
        {
            box.Text = "STN     ST1,1.500,CTRL\nXYZ     1000.000,2000.000,50.000\nBS      BS1,1.800,\nSD      90.0000,0.0000,25.300\n"
                + "SS      P1,1.800,TREE\nSD      90.0000,45.1234,10.000";
            // The HV swap exchanges the two angles on SD lines: the sixth line's 90.0000,45.1234
            // becomes 45.1234,90.0000, and the second call swaps them back.
            Click("RAWConvertHVMenuItem_Click");
            Assert.Equal("SD      45.1234,90.0000,10.000", Lines()[5]);
            Click("RAWConvertHVMenuItem_Click");
            // A line too short to read stops the swap with an error and leaves the box as it was.
            string raw = box.Text;
            box.Text = raw.Replace("SS      P1,1.800,TREE", "SS");
            string bad = box.Text;
            // The null answer only presses the button of the error box.
            ClickAnswering("RAWConvertHVMenuItem_Click", (string)null);
            Assert.Equal(bad, box.Text);
            box.Text = raw;
            string txt = NewPath(".txt");
            ClickAnswering("RAWConverSelfMenuItem_Click", txt);
            // Each survey sight gives one row: station, backsight name, backsight horizontal
            // angle, instrument height, point, prism height, SD, horizontal angle, zenith and
            // code.
            Assert.Equal("ST1,BS1,0.0000,1.500,P1,1.800,10.000,45.1234,90.0000,TREE", File.ReadAllLines(txt)[0]);
            string cfg = NewPath(".cfg");
            ClickAnswering("RAWConvert2CfgMenuItem_Click", cfg);
            // In the cfg line for P1 the code follows the name, then SD, zenith and horizontal
            // angle, and the prism height comes later.
            Assert.Contains("P1,TREE,10.000,90.0000,45.1234,0.000,1.800,", File.ReadAllLines(cfg));
        }

        [Fact]
        public void SaveAsAndExportExcelWriteTheBox()
        {
            box.Text = "a,b\nc";
            string txt = NewPath(".txt"), xls = NewPath(".xls");
            ClickAnswering("SaveAsSubItem_Click", txt);
            // The box's \n line ends are written as \r\n in the saved file.
            Assert.Equal("a,b\r\nc", File.ReadAllText(txt));
            ClickAnswering("ExportExcelSubItem_Click", xls);
            using (FileStream s = File.OpenRead(xls))
            {
                HSSFWorkbook book = new HSSFWorkbook(s);
                // Each line becomes a row of sheet MeasureData and each comma-separated field a
                // cell: row 0 holds a and b, and row 1 holds c.
                Assert.Equal("b", book.GetSheet("MeasureData").GetRow(0).GetCell(1).StringCellValue);
                Assert.Equal("c", book.GetSheet("MeasureData").GetRow(1).GetCell(0).StringCellValue);
            }
        }

        [Fact]
        public void SavedInstrumentFilesOpenAsTheSameText()
        {
            string pts = NewPath(".pts"), hal = NewPath(".HAL"), lib = NewPath(".LIB");
            box.Text = "P1,100,200,5,TREE";
            // Three dialogs are answered: the null ones only press their button, and the middle
            // one takes the file name. The save also leaves a file with the same name and a RAW
            // extension.
            ClickAnswering("SavePTSSubItem_330RM_Click", null, pts, null);
            Assert.True(File.Exists(Path.ChangeExtension(pts, "RAW")));
            box.Text = "";
            ClickAnswering("OpenPTSSubItem_330RM_Click", pts);
            Assert.Equal(new[] { "P1,100,200,5,TREE" }, Lines());
            box.Text = "start 0,1000,2000,45.3\nline 100\narc 500,120\nspiral 80,500,0";
            ClickAnswering("SaveHALSubItem_310_Click", hal);
            box.Text = "";
            ClickAnswering("OpenHALSubItem_310_Click", hal);
            Assert.Equal(new[] { "start 0,1000,2000,45.3", "line 100", "arc 500,120", "spiral 80,500,0" }, Lines());
            // A plain Save after an instrument save asks for a text file and leaves the instrument file.
            long halSize = new FileInfo(hal).Length;
            string txt = NewPath(".txt");
            ClickAnswering("SaveMenuItem_Click", txt);
            Assert.Equal(halSize, new FileInfo(hal).Length);
            Assert.True(File.Exists(txt));
            box.Text = "TREE\nWALL";
            ClickAnswering("SaveLIBSubItem_310_Click", lib);
            // The LIB file has a fixed size of 8000 bytes (500 × 16) even though only two codes
            // are written.
            Assert.Equal(500 * 16, new FileInfo(lib).Length);
            ClickAnswering("OpenLIBSubItem_310_Click", lib);
            Assert.Equal(new[] { "TREE", "WALL" }, Lines());
        }

        [Fact]
        public void CustomExportsUseTheOrderChosenInTheirDialogs()
        {
            box.Text = "P1,100,200,5,TREE";
            string dat = NewPath(".dat"), dxf = NewPath(".dxf");
            // The first dialog, answered only with its button, sets the column order; with that
            // order the line is written as P1,TREE,200,100,5.
            ClickAnswering("CASSSubItem_3_Click", null, dat);
            Assert.Equal("P1,TREE,200,100,5", File.ReadAllLines(dat)[0]);
            ClickAnswering("DXFSubItem_1_Click", dxf);
            Assert.Contains("P1", File.ReadAllLines(dxf));
            // A bad number is refused before any file is asked for, so the chosen file stays.
            box.Text = "P1,1x00,200,5,TREE";
            ClickAnswering("DXFSubItem_1_Click", dxf, null);
            Assert.Contains("P1", File.ReadAllLines(dxf));
        }

        [Fact]
        public void ColumnOrderDialogRefusesARepeatedColumnAndReturnsTheChosenOrders()
        {
            // boxes holds the dialog's combo boxes in control order; the tests change only indices
            // 1, 6 and 7.
            using (TSTLib.Basic.CoordinateDataOp.Conversion.CoordConverFrm order = new TSTLib.Basic.CoordinateDataOp.Conversion.CoordConverFrm())
            {
                ComboBox[] boxes = All(order).OfType<ComboBox>().ToArray();
                // PointName in box 1 repeats a column, so OK shows one hint and DialogResult does
                // not become OK.
                boxes[1].SelectedItem = "PointName";
                order.Show();
                int hints = 0;
                using (Timer closer = new Timer { Interval = 200 })
                {
                    // Counts and closes each other visible form, which here is the hint raised by
                    // the repeated column.
                    closer.Tick += (s, e) => Application.OpenForms.Cast<Form>().Where(f => f != order && f != frm && f.Visible).ToList().ForEach(f => { hints++; f.Close(); });
                    closer.Start();
                    ((Button)order.AcceptButton).PerformClick();
                }
                Assert.Equal(1, hints);
                Assert.NotEqual(DialogResult.OK, order.DialogResult);
                boxes[1].SelectedItem = "N";
                boxes[6].SelectedItem = "E";
                boxes[7].SelectedItem = "N";
                ((Button)order.AcceptButton).PerformClick();
                Assert.Equal(DialogResult.OK, order.DialogResult);
                // With N chosen in box 1, the from-order reads PointName,N,E,Z,Code, while boxes 6
                // and 7 give the to-order PointName,E,N,Z,Code.
                Assert.Equal("PointName,N,E,Z,Code", order.fromStr);
                Assert.Equal("PointName,E,N,Z,Code", order.toStr);
            }
        }

        [Fact]
        public void LineEditorSendsHorizontalAndVerticalLines()
        {
            List<string> sent = new List<string>();
            using (NTS310_330.Road.LineEditFrm edit = new NTS310_330.Road.LineEditFrm())
            {
                edit.SendDataHandle += sent.Add;
                // Rows are added as start, then line, then arc. The arc's first try with length
                // abc is refused, the error box is answered by null, and the retry uses 120.
                ClickAnswering(edit, "AddBtn_Click", "StartMileageLabelTextBox=0;StartNLabelTextBox=1000;StartELabelTextBox=2000;StartAngleLabelTextBox=45.3");
                ClickAnswering(edit, "AddBtn_Click", "BeelineRadBtn=click;LineLengthTextBox=100");
                ClickAnswering(edit, "AddBtn_Click", "ArcRadBtn=click;ArcRadiusTextBox=500;ArcLenghtTextBox=abc", null, "ArcLenghtTextBox=120");
                // A deleted row is no longer selected: a second Delete only asks for a row.
                ClickAnswering(edit, "AddBtn_Click", "BeelineRadBtn=click;LineLengthTextBox=50");
                // Row 3 is the line of length 50 added last. Deleting it leaves start, line and
                // arc, which is what OK sends.
                ClickRow(edit, "HAL_DataGridView", 3, "HAL_dataGridView_MouseClick");
                ClickAnswering(edit, "DelBtn_Click", (string)null);
                ClickAnswering(edit, "DelBtn_Click", (string)null);
                ClickAnswering(edit, "OK_Btn_Click");
                // Three vertical points are added, the first with no length, which is sent as
                // 0.000. Row 2, the point at 200, is deleted, so only two are sent.
                ClickAnswering(edit, "AddVclBtn_Click", "MileageTextBox=0;HeightTextBox=12.5");
                ClickAnswering(edit, "AddVclBtn_Click", "MileageTextBox=100;HeightTextBox=13;LengthTextBox=40");
                ClickAnswering(edit, "AddVclBtn_Click", "MileageTextBox=200;HeightTextBox=14;LengthTextBox=40");
                ClickRow(edit, "VclDataGridView", 2, "VclDataGridView_MouseClick");
                ClickAnswering(edit, "DeleteVclBtn_Click", (string)null);
                ClickAnswering(edit, "DeleteVclBtn_Click", (string)null);
                ClickAnswering(edit, "OKBtn_Click");
            }
            Assert.Equal(new string[0], dialogTexts.Where(t => t.StartsWith("unexpected")));
            Assert.Equal(new[] { "start 0,1000,2000,45.3\nline 100\narc 500,120\n", "0,12.5,0.000\n100,13,40\n" }, sent);
            Assert.Empty(dialogTexts.Where(t => t.StartsWith("unexpected")));
            // Passing the sent horizontal data back to the main form writes one element per line
            // into the box.
            frm.LineEditFrm_SendDataHandle(sent[0]);
            Assert.Equal(new[] { "start 0,1000,2000,45.3", "line 100", "arc 500,120" }, Lines());
        }

        [Fact]
        public void LanguageSwitchRelabelsAtOnceAndIsSaved()
        {
            Assert.Contains("USB", ((MenuStrip)Field("menuStrip1")).Items["USBMenuItem"].Text);
            // The language dialog is opened and closed with its button; its title is the only one
            // recorded.
            ClickAnswering("LanguageSubItem_Click", (string)null);
            Assert.Equal("语言", dialogTexts.Single());
            // A second LanguageFrm is built directly from the main form and the current language,
            // so its choice can be set before OK is called.
            LanguageFrm lang = new LanguageFrm(frm, "中文");
            ComboBox cb = All(lang).OfType<ComboBox>().First();
            cb.SelectedItem = "English";
            typeof(LanguageFrm).GetMethod("OK_Btn_Click", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(lang, new object[] { lang, EventArgs.Empty });
            Assert.Equal("NTS Data Transfer and Conversion", frm.Text);
            Assert.Equal("Help", ((MenuStrip)Field("menuStrip1")).Items["HelpMenuItem"].Text);
            // The choice is saved to Lang.txt, which is then removed so that later tests start in
            // the default language.
            Assert.Equal("English", File.ReadAllText("Lang.txt"));
            FileUtil.DeleteFile("Lang.txt");
        }

        [Fact]
        public void AboutAndSerialDialogsTakeTheirTextsFromTheLanguageFile()
        {
            ClickAnswering("AboutSubItem_Click", (string)null);
            Assert.Equal("About", dialogTexts.Single());
            using (AboutFrm about = new AboutFrm())
            {
                // The version label's text also comes from the language file.
                Assert.Equal("软件版本：V1.0.0", about.Controls["SoftwareName"].Text);
            }
            using (PelroVia.Communication.SerialComm.SerialCommFrm serial = new PelroVia.Communication.SerialComm.SerialCommFrm())
            {
                Assert.Equal("串口通讯参数", serial.Text);
                ComboBox parity = (ComboBox)typeof(PelroVia.Communication.SerialComm.SerialCommFrm).GetField("ParityComboBox", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(serial);
                // The parity items come from the Parity_ComboBox language entry, whose pairs
                // ConfigTests checks.
                Assert.Equal(new object[] { "无", "奇校验", "偶校验" }, parity.Items.Cast<object>().ToArray());
                // A typed baud rate that is no number, and a typed parity not in the list, are refused with a hint.
                ComboBox port = (ComboBox)All(serial).First(c => c.Name == "COMPort_cb");
                port.Items.Add("COM1");
                port.SelectedItem = "COM1";
                All(serial).First(c => c.Name == "BaudratesComboBox").Text = "96OO";
                // Each refused value opens an untitled hint that is answered with its button; the
                // check below counts these as empty titles.
                ClickAnswering(serial, "OK_Btn_Click", (string)null);
                All(serial).First(c => c.Name == "BaudratesComboBox").Text = "9600";
                parity.Text = "偶";
                ClickAnswering(serial, "OK_Btn_Click", (string)null);
                Assert.Equal(2, dialogTexts.Count(t => t == ""));
                Assert.NotEqual(DialogResult.OK, serial.DialogResult);
            }
        }
    }
}
