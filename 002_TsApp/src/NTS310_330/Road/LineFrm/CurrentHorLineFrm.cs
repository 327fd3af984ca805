/*
 * Dialog for entering one horizontal alignment item (a start point, straight line, arc or spiral),
 * either as a new item or as an edit of an existing HalLineItemDO. The constructor chosen fixes
 * the mode. The boolean one creates and limits the kind either to the start point or to the three
 * other kinds, while the HalLineItemDO one edits and locks the kind to the item's ItemFlag. Radio
 * buttons call SetThePanelVisible, which puts only the matching input panel on the form and
 * records the kind in currentLineType. On OK, OK_Btn_Click validates that panel's text boxes,
 * copies the strings into a new or the passed-in HalLineItemDO, hands it to the add or update
 * handler, and closes with DialogResult.OK.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic.PowerPacks;
using PelroVia.Assist;
using PelroVia.Utils;

namespace NTS310_330.Road.LineFrm
{
    /// <summary>
    /// Signature of handlers for AddHalDataEvent; the argument is a freshly built item that already
    /// carries a new Uid.
    /// </summary>
    public delegate void AddHalDataSourceHandle(HalLineItemDO CurrentHorData);

    /// <summary>
    /// Signature of handlers for UpdateHalDataEvent; the argument is the same object given to the
    /// editing constructor, already changed in place.
    /// </summary>
    public delegate void UpdateHalDataHandle(HalLineItemDO CurrentHorData);

    /// <summary>
    /// Values stay as the raw text-box strings throughout; StringUtil checks them for emptiness and
    /// number form, but nothing here converts them to numbers.
    /// </summary>
    public class CurrentHorLineFrm : Form
    {
        /// <summary>
        /// Container disposed in Dispose when it is non-null.
        /// </summary>
        private IContainer components;
        private RadioButton BeelineRadBtn;
        private RadioButton ArcRadBtn;
        private RadioButton SpiralRadBtn;
        /// <summary>
        /// Hosts lineShape1, the separator line drawn under the row of radio buttons.
        /// </summary>
        private ShapeContainer shapeContainer1;
        private LineShape lineShape1;
        /// <summary>
        /// The four input panels (this one, ArcPanel, SpiralPanel and StartPanel) share one
        /// position and size and are swapped on and off the form rather than hidden.
        /// </summary>
        private Panel BeelinePanel;
        private TextBox LineLengthTextBox;
        private Label LineLengthLabel;
        private Panel ArcPanel;
        private TextBox ArcLenghtTextBox;
        private TextBox ArcRadiusTextBox;
        private Label ArcLenghtLabel;
        private Label ArcRadiusLabel;
        private Panel SpiralPanel;
        private TextBox SpEndRadTextBox;
        private TextBox SpStartRadTextBox;
        private TextBox SpParamTextBox;
        private Label SpEndRadLabel;
        private Label SpStartRadLabel;
        private Label SpParamLabel;
        private Button OK_Btn;
        private Button Cancel_Btn;
        private Panel StartPanel;
        private TextBox StartMileageLabelTextBox;
        private Label StartMileageLabel;
        private TextBox StartNLabelTextBox;
        private Label StartNLabel;
        private TextBox StartAngleLabelTextBox;
        private Label StartAngleLabel;
        private TextBox StartELabelTextBox;
        private Label StartELabel;
        private RadioButton StartRadBtn;

        /// <summary>
        /// Kind that the OK handler validates and saves; set by SetThePanelVisible and by the
        /// editing constructor. It starts as BeeLine, so in add mode for non-start items, pressing
        /// OK before picking a kind checks the straight-line length box.
        /// </summary>
        private HorLineItemEnum currentLineType = HorLineItemEnum.BeeLine;
        /// <summary>
        /// Backing field for AddHalDataEvent; OK_Btn_Click invokes it directly in add mode, so a
        /// subscriber has to be attached before OK is pressed.
        /// </summary>
        private AddHalDataSourceHandle addHalDataHandler;
        /// <summary>
        /// Backing field for UpdateHalDataEvent; invoked directly in edit mode, so a subscriber has
        /// to be attached before OK is pressed.
        /// </summary>
        private UpdateHalDataHandle updateHalDataHandler;
        /// <summary>
        /// True for the boolean constructor and false for the editing one; it picks which branch of
        /// OK_Btn_Click runs and therefore which handler fires.
        /// </summary>
        private bool isAdd;
        /// <summary>
        /// Item being edited, set only in edit mode; OK writes the validated strings back into it
        /// and leaves its Uid untouched.
        /// </summary>
        private HalLineItemDO updataHor;

        /// <summary>
        /// Custom accessors keep subscribers in addHalDataHandler so OK_Btn_Click can call the
        /// field itself.
        /// </summary>
        public event AddHalDataSourceHandle AddHalDataEvent
        {
            add { addHalDataHandler += value; }
            remove { addHalDataHandler -= value; }
        }

        public event UpdateHalDataHandle UpdateHalDataEvent
        {
            add { updateHalDataHandler += value; }
            remove { updateHalDataHandler -= value; }
        }

        /// <summary>
        /// Add mode: true offers only the start-point kind, and false offers straight line, arc and
        /// spiral. Localized texts are applied after InitializeComponent because the controls must
        /// exist first. With true, checking StartRadBtn raises CheckedChanged, which shows
        /// StartPanel; with false, no panel appears until the user clicks a kind.
        /// </summary>
        public CurrentHorLineFrm(bool addStartFlagTemp)
        {
            this.InitializeComponent();
            this.SetControlsText();
            this.isAdd = true;
            this.SetStartOrOther(addStartFlagTemp);
        }   

        /// <summary>
        /// Edit mode: the item's ItemFlag selects the kind, its stored strings prefill the matching
        /// boxes, and every other kind's radio button is disabled. If ItemFlag matches none of the
        /// four cases, all radios stay enabled, no panel is shown and currentLineType stays
        /// BeeLine.
        /// </summary>
        public CurrentHorLineFrm(HalLineItemDO updataHorTemp)
        {
            this.InitializeComponent();
            SetControlsText();
            this.isAdd = false;
            // Kept so that OK_Btn_Click updates this same object and the caller's reference sees
            // the changes.
            this.updataHor = updataHorTemp;
            switch (updataHorTemp.ItemFlag)
            {
                case HorLineItemEnum.BeeLine:
                    this.currentLineType = HorLineItemEnum.BeeLine;
                    // With the other radios disabled the kind cannot change, and since
                    // OK_Btn_Click writes ItemFlag from currentLineType, the item keeps its
                    // original kind.
                    this.StartRadBtn.Enabled = false;
                    this.BeelineRadBtn.Checked = true;
                    this.ArcRadBtn.Enabled = false;
                    this.SpiralRadBtn.Enabled = false;
                    // Stored strings are shown as they are, with no formatting on the way in.
                    this.LineLengthTextBox.Text  = updataHorTemp.LineLength;
                    this.SetThePanelVisible(HorLineItemEnum.BeeLine);
                    break;
                case HorLineItemEnum.Arc:
                    this.currentLineType = HorLineItemEnum.Arc;
                    this.StartRadBtn.Enabled = false;
                    this.BeelineRadBtn.Enabled = false;
                    this.ArcRadBtn.Checked = true;
                    this.SpiralRadBtn.Enabled = false;
                    this.ArcRadiusTextBox.Text  = updataHorTemp.ArcRadius;
                    this.ArcLenghtTextBox.Text  = updataHorTemp.ArcLength;
                    this.SetThePanelVisible(HorLineItemEnum.Arc);
                    break;
                case HorLineItemEnum.Spiral:
                    this.currentLineType = HorLineItemEnum.Spiral;
                    this.StartRadBtn.Enabled = false;
                    this.BeelineRadBtn.Enabled = false;
                    this.ArcRadBtn.Enabled = false;
                    this.SpiralRadBtn.Checked = true;
                    this.SpParamTextBox.Text  = updataHorTemp.SpParam;
                    this.SpStartRadTextBox.Text  = updataHorTemp.SpStartRadius;
                    this.SpEndRadTextBox.Text = updataHorTemp.SpEndRadius;
                    this.SetThePanelVisible(HorLineItemEnum.Spiral);
                    break;
                case HorLineItemEnum.Start:
                    this.currentLineType = HorLineItemEnum.Start;
                    // There is no SetThePanelVisible call in this case: setting Checked raises
                    // CheckedChanged, which is wired to StartRadBtn_Click and shows StartPanel.
                    this.StartRadBtn.Checked = true;
                    this.BeelineRadBtn.Enabled = false;
                    this.ArcRadBtn.Enabled = false;
                    this.SpiralRadBtn.Enabled = false;
                    this.StartMileageLabelTextBox.Text = updataHorTemp.StartMileage;
                    this.StartNLabelTextBox.Text =  updataHorTemp.StartN;
                    StartELabelTextBox.Text =  updataHorTemp.StartE;
                    StartAngleLabelTextBox.Text =  updataHorTemp.Angle;
                    break;
            }
        }

        /// <summary>
        /// Replaces the designer's default captions with strings looked up by key in
        /// Config.LanguageMap.
        /// </summary>
        private void SetControlsText()
        {
            this.Text = Config.LanguageMap.GetValue("HAL", "");
            this.StartRadBtn.Text =  Config.LanguageMap.GetValue("Start", "");
            this.StartAngleLabel.Text =  Config.LanguageMap.GetValue("Azimuth", "");
            this.StartELabel.Text =  Config.LanguageMap.GetValue("E", "");
            this.StartMileageLabel.Text =  Config.LanguageMap.GetValue("StartMile", "");
            this.StartNLabel.Text =  Config.LanguageMap.GetValue("N", "");
            this.BeelineRadBtn.Text =  Config.LanguageMap.GetValue("Line", "");
            this.LineLengthLabel.Text =  Config.LanguageMap.GetValue("Length", "");
            this.ArcRadBtn.Text =  Config.LanguageMap.GetValue("Arc", "");
            this.ArcLenghtLabel.Text =  Config.LanguageMap.GetValue("ArcLength", "");
            this.ArcRadiusLabel.Text =  Config.LanguageMap.GetValue("ArcRad", "");
            this.SpiralRadBtn.Text =  Config.LanguageMap.GetValue("Spiral", "");
            this.SpEndRadLabel.Text =  Config.LanguageMap.GetValue("SpEndRad", "");
            this.SpParamLabel.Text =  Config.LanguageMap.GetValue("SpParam", "");
            this.SpStartRadLabel.Text =  Config.LanguageMap.GetValue("SpStartRad", "");
            this.OK_Btn.Text =  Config.LanguageMap.GetValue("OK_Btn", "");
            this.Cancel_Btn.Text =  Config.LanguageMap.GetValue("Cancel_Btn", "");
        }

        /// <summary>
        /// Enables either the start-point radio and panel or the other three radio-and-panel pairs,
        /// and never both groups. In the true case, setting Checked also shows StartPanel through
        /// the CheckedChanged handler.
        /// </summary>
        private void SetStartOrOther(bool isStart)
        {
            if (isStart)
            {
                this.StartRadBtn.Enabled = true;
                this.StartRadBtn.Checked = true;
                this.StartPanel.Enabled = true;

                this.BeelineRadBtn.Enabled = false;
                this.BeelinePanel.Enabled = false;
                this.ArcRadBtn.Enabled = false;
                this.ArcPanel.Enabled = false;
                this.SpiralRadBtn.Enabled = false;
                this.SpiralPanel.Enabled = false;
            }
            else
            {
                this.StartRadBtn.Enabled = false;
                this.StartPanel.Enabled = false;

                this.BeelineRadBtn.Enabled = true;
                this.BeelinePanel.Enabled = true;
                this.ArcRadBtn.Enabled = true;
                this.ArcPanel.Enabled = true;
                this.SpiralRadBtn.Enabled = true;
                this.SpiralPanel.Enabled = true;
            }
        }

        /// <summary>
        /// Takes all four panels off the form, then adds back only the one for pc and records pc in
        /// currentLineType. At most one panel (they all sit at the same spot) is therefore on the
        /// form, and OK validates the kind that is shown. Example: clicking ArcRadBtn after
        /// BeelineRadBtn removes BeelinePanel and puts ArcPanel in its place. Text typed into the
        /// removed panel's boxes is kept, because its controls are only detached.
        /// </summary>
        private void SetThePanelVisible(HorLineItemEnum pc)
        {
            if (this.BeelinePanel != null)
            {
                base.Controls.Remove((Control)this.BeelinePanel);
            }
            if (this.ArcPanel != null)
            {
                base.Controls.Remove((Control)this.ArcPanel);
            }
            if (this.SpiralPanel != null)
            {
                base.Controls.Remove((Control)this.SpiralPanel);
            }
            if (this.StartPanel != null)
            {
                base.Controls.Remove((Control)this.StartPanel);
            }
            if (pc == HorLineItemEnum.Arc)
            {
                this.currentLineType = HorLineItemEnum.Arc;
                base.Controls.Add((Control)this.ArcPanel);
            }
            if (pc == HorLineItemEnum.BeeLine)
            {
                this.currentLineType = HorLineItemEnum.BeeLine;
                base.Controls.Add((Control)this.BeelinePanel);
            }
            if (pc == HorLineItemEnum.Spiral)
            {
                this.currentLineType = HorLineItemEnum.Spiral;
                base.Controls.Add((Control)this.SpiralPanel);
            }
            if (pc == HorLineItemEnum.Start)
            {
                this.currentLineType = HorLineItemEnum.Start;
                base.Controls.Add((Control)this.StartPanel);
            }
        }

        /// <summary>
        /// Runs on a user click and changes both the visible panel and the kind that OK will save;
        /// the arc and spiral handlers below do the same for their kinds.
        /// </summary>
        private void BeelineRadBtn_Click(object sender, EventArgs e)
        {
            this.SetThePanelVisible(HorLineItemEnum.BeeLine);
        }

        private void ArcRadBtn_Click(object sender, EventArgs e)
        {
            this.SetThePanelVisible(HorLineItemEnum.Arc);
        }

        private void SpiralRadBtn_Click(object sender, EventArgs e)
        {
            this.SetThePanelVisible(HorLineItemEnum.Spiral);
        }

        /// <summary>
        /// Wired to CheckedChanged, not Click, so it also runs when code sets StartRadBtn.Checked,
        /// as both constructors do; that is how StartPanel first appears.
        /// </summary>
        private void StartRadBtn_Click(object sender, EventArgs e)
        {
            this.SetThePanelVisible(HorLineItemEnum.Start);
        }


        /// <summary>
        /// Validates and saves the kind held in currentLineType. In each branch, every emptiness
        /// check comes before any numeric check, and the first failure shows a localized hint and
        /// returns, leaving the dialog open with its input. Example: an arc with radius "abc" and
        /// an empty length shows the arc-length empty hint, not the radius numeric hint.
        /// </summary>
        private void OK_Btn_Click(object sender, EventArgs ev)
        {
            // Declared at method scope so both switches share them; arcLen also holds the
            // straight-line length.
            string arcLen;
            string arcRadius;
            string endRad;
            String mile;
            // Add mode fills a newly created item, while edit mode writes into updataHor.
            if (isAdd)
            {
                HalLineItemDO CurrentHorData = new HalLineItemDO();
                switch (currentLineType)
                {
                    case HorLineItemEnum.BeeLine:
                        arcLen = LineLengthTextBox.Text;
                        // The emptiness test runs first, so a blank box gets the empty hint rather
                        // than the numeric one.
                        if (StringUtil.IsStringEmpty(arcLen))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("LengthEmptyHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(arcLen))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("LengthNumHint", ""));
                            return;
                        }
                        else
                        {
                            CurrentHorData.ItemFlag = HorLineItemEnum.BeeLine;
                            CurrentHorData.LineLength = arcLen;
                            // Only the add branch sets Uid, taking it from
                            // CommonUtil.GenerateDiffRandom, so edited items keep theirs.
                            CurrentHorData.Uid = CommonUtil.GenerateDiffRandom();
                            // The handler runs synchronously, while this form is still open and
                            // before DialogResult is set.
                            addHalDataHandler(CurrentHorData);
                        }
                        break;
                    case HorLineItemEnum.Arc:
                        arcRadius = ArcRadiusTextBox.Text;
                        arcLen = ArcLenghtTextBox.Text;
                        if (StringUtil.IsStringEmpty(arcRadius))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("RadiusEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(arcLen))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("ArcLenEmptyHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(arcRadius))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("RadiusNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(arcLen))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("ArcLenNumHint", ""));
                            return;
                        }
                        else
                        {
                            CurrentHorData.ItemFlag = HorLineItemEnum.Arc;
                            CurrentHorData.ArcLength = arcLen;
                            CurrentHorData.ArcRadius = arcRadius;
                            CurrentHorData.Uid = CommonUtil.GenerateDiffRandom();
                            addHalDataHandler(CurrentHorData);
                        }
                        break;
                    // A spiral needs a parameter, a start radius and an end radius: three empty
                    // checks run first, then three numeric checks, in that order.
                    case HorLineItemEnum.Spiral:
                        string spParam = SpParamTextBox.Text;
                        string spStartRad = SpStartRadTextBox.Text;
                        endRad = SpEndRadTextBox.Text;
                        if (StringUtil.IsStringEmpty(spParam))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("ParamEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(spStartRad))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("StartRadEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(endRad))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("EndRadEmptyHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(spParam))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("ParamNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(spStartRad))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("StartRadNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(endRad))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("EndRadNumHint", ""));
                            return;
                        }
                        else
                        {
                            CurrentHorData.ItemFlag = HorLineItemEnum.Spiral;
                            CurrentHorData.SpEndRadius = endRad;
                            CurrentHorData.SpParam = spParam;
                            CurrentHorData.SpStartRadius = spStartRad;
                            CurrentHorData.Uid = CommonUtil.GenerateDiffRandom();
                            addHalDataHandler(CurrentHorData);
                        }
                        break;
                    case HorLineItemEnum.Start:
                        mile = StartMileageLabelTextBox.Text;
                        string n = StartNLabelTextBox.Text;
                        string e = StartELabelTextBox.Text;
                        string ang = StartAngleLabelTextBox.Text;
                        // All four start values are checked for emptiness before any is checked as
                        // a number. For example, mileage "12a" with an empty azimuth box shows the
                        // azimuth empty hint.
                        if (StringUtil.IsStringEmpty(mile))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("MileEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(n))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("NEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(e))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("EEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(ang))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("AngleEmptyHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(mile))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("MileNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(n))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("NNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(e))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("ENumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(ang))
                        {
                            MessageBox.Show(Config.LanguageMap.GetValue("AngleNumHint", ""));
                            return;
                        }
                        else
                        {
                            CurrentHorData.ItemFlag = HorLineItemEnum.Start;
                            CurrentHorData.StartMileage = mile;
                            CurrentHorData.StartN = n;
                            CurrentHorData.StartE = e;
                            CurrentHorData.Angle = ang;
                            CurrentHorData.Uid = CommonUtil.GenerateDiffRandom();
                            addHalDataHandler(CurrentHorData);
                        }
                        break;
                }
            }
            else
            {
                // Edit mode runs the same checks as add mode but writes onto updataHor. Its Uid
                // and any fields belonging to other kinds are left as they were.
                switch(currentLineType)
                {
                    case HorLineItemEnum.Start:
                        mile = StartMileageLabelTextBox.Text;
                        string s2 = StartNLabelTextBox.Text;
                        string s3 = StartELabelTextBox.Text;
                        string s4 = StartAngleLabelTextBox.Text;
                        if (StringUtil.IsStringEmpty(mile))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("MileEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(s2))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("NEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(s3))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("EEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(s4))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("AngleEmptyHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(mile))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("MileNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(s2))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("NNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(s3))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("ENumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(s4))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("AngleNumHint", ""));
                            return;
                        }
                        else
                        {
                            // ItemFlag is reassigned the value it already had, because the kind
                            // radios were locked by the constructor.
                            updataHor.ItemFlag = HorLineItemEnum.Start;
                            updataHor.StartMileage = mile;
                            updataHor.StartN = s2;
                            updataHor.StartE = s3;
                            updataHor.Angle = s4;
                            // The handler receives the same object the caller passed in, so the
                            // caller's reference already holds the new values.
                            updateHalDataHandler(updataHor);
                        }
                        break;
                    case HorLineItemEnum.BeeLine:
                        arcLen = this.LineLengthTextBox.Text;
                        if (StringUtil.IsStringEmpty(arcLen))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("LengthEmptyHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(arcLen))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("LengthNumHint", ""));
                            return;
                        }
                        else
                        {
                            updataHor.ItemFlag = HorLineItemEnum.BeeLine;
                            updataHor.LineLength = arcLen;
                            updateHalDataHandler(updataHor);
                        }
                        break;
                    case HorLineItemEnum.Arc:
                        arcRadius = this.ArcRadiusTextBox.Text;
                        arcLen = this.ArcLenghtTextBox.Text;
                        if (StringUtil.IsStringEmpty(arcRadius))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("RadiusEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(arcLen))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("ArcLenEmptyHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(arcRadius))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("RadiusNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(arcLen))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("ArcLenNumHint", ""));
                            return;
                        }
                        else
                        {
                            updataHor.ItemFlag = HorLineItemEnum.Arc;
                            updataHor.ArcLength = arcLen;
                            updataHor.ArcRadius = arcRadius;
                            updateHalDataHandler(updataHor);
                        }
                        break;
                    case HorLineItemEnum.Spiral:
                        string text = this.SpParamTextBox.Text;
                        string s = this.SpStartRadTextBox.Text;
                        endRad = this.SpEndRadTextBox.Text;
                        if (StringUtil.IsStringEmpty(text))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("ParamEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(s))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("StartRadEmptyHint", ""));
                            return;
                        }
                        else if (StringUtil.IsStringEmpty(endRad))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("EndRadEmptyHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(text))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("ParamNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(s))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("StartRadNumHint", ""));
                            return;
                        }
                        else if (!StringUtil.IsStrNum(endRad))
                        {
                            System.Windows.Forms.MessageBox.Show(Config.LanguageMap.GetValue("EndRadNumHint", ""));
                            return;
                        }
                        else
                        {
                            updataHor.ItemFlag = HorLineItemEnum.Spiral;
                            updataHor.SpEndRadius = endRad;
                            updataHor.SpParam = text;
                            updataHor.SpStartRadius = s;
                            updateHalDataHandler(updataHor);
                        }
                        break;
                }
            }
            // Every failed check returns before this line, keeping the dialog open. Reaching it
            // reports OK to a caller that used ShowDialog and closes the form.
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        /// <summary>
        /// Closes without raising either event; updataHor stays unchanged because only OK_Btn_Click
        /// writes to it.
        /// </summary>
        private void Cancel_Btn_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            base.Close();
        }

        /// <summary>
        /// Disposes the designer container when present, then lets the base class dispose the form.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the controls and wires their events. The four input panels are filled and placed
        /// at (3, 47) with size 300 by 150, but are not added to the form's Controls, so none is
        /// visible until SetThePanelVisible adds one. lineShape1 is a horizontal line at y = 39,
        /// below the radio row. StartRadBtn is the only radio hooked to CheckedChanged; the other
        /// three use Click.
        /// </summary>
        private void InitializeComponent()
        {
            this.BeelineRadBtn = new RadioButton();
            this.ArcRadBtn = new RadioButton();
            this.SpiralRadBtn = new RadioButton();
            this.shapeContainer1 = new ShapeContainer();
            this.lineShape1 = new LineShape();
            this.BeelinePanel = new Panel();
            this.LineLengthTextBox = new TextBox();
            this.LineLengthLabel = new Label();
            this.ArcPanel = new Panel();
            this.ArcLenghtTextBox = new TextBox();
            this.ArcRadiusTextBox = new TextBox();
            this.ArcLenghtLabel = new Label();
            this.ArcRadiusLabel = new Label();
            this.SpiralPanel = new Panel();
            this.SpEndRadTextBox = new TextBox();
            this.SpStartRadTextBox = new TextBox();
            this.SpParamTextBox = new TextBox();
            this.SpEndRadLabel = new Label();
            this.SpStartRadLabel = new Label();
            this.SpParamLabel = new Label();
            this.OK_Btn = new Button();
            this.Cancel_Btn = new Button();
            this.StartPanel = new Panel();
            this.StartAngleLabelTextBox = new TextBox();
            this.StartAngleLabel = new Label();
            this.StartELabelTextBox = new TextBox();
            this.StartELabel = new Label();
            this.StartNLabelTextBox = new TextBox();
            this.StartNLabel = new Label();
            this.StartMileageLabelTextBox = new TextBox();
            this.StartMileageLabel = new Label();
            this.StartRadBtn = new RadioButton();
            this.BeelinePanel.SuspendLayout();
            this.ArcPanel.SuspendLayout();
            this.SpiralPanel.SuspendLayout();
            this.StartPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // BeelineRadBtn
            // 
            this.BeelineRadBtn.AutoSize = true;
            this.BeelineRadBtn.Location = new Point(94, 12);
            this.BeelineRadBtn.Name = "BeelineRadBtn";
            this.BeelineRadBtn.Size = new Size(47, 16);
            this.BeelineRadBtn.TabIndex = 0;
            this.BeelineRadBtn.TabStop = true;
            this.BeelineRadBtn.Text = "直线";
            this.BeelineRadBtn.UseVisualStyleBackColor = true;
            this.BeelineRadBtn.Click += new EventHandler(this.BeelineRadBtn_Click);
            // 
            // ArcRadBtn
            // 
            this.ArcRadBtn.AutoSize = true;
            this.ArcRadBtn.Location = new Point(158, 12);
            this.ArcRadBtn.Name = "ArcRadBtn";
            this.ArcRadBtn.Size = new Size(59, 16);
            this.ArcRadBtn.TabIndex = 1;
            this.ArcRadBtn.TabStop = true;
            this.ArcRadBtn.Text = "圆曲线";
            this.ArcRadBtn.UseVisualStyleBackColor = true;
            this.ArcRadBtn.Click += new EventHandler(this.ArcRadBtn_Click);
            // 
            // SpiralRadBtn
            // 
            this.SpiralRadBtn.AutoSize = true;
            this.SpiralRadBtn.Location = new Point(240, 12);
            this.SpiralRadBtn.Name = "SpiralRadBtn";
            this.SpiralRadBtn.Size = new Size(71, 16);
            this.SpiralRadBtn.TabIndex = 2;
            this.SpiralRadBtn.TabStop = true;
            this.SpiralRadBtn.Text = "缓和曲线";
            this.SpiralRadBtn.UseVisualStyleBackColor = true;
            this.SpiralRadBtn.Click += new EventHandler(this.SpiralRadBtn_Click);
            // 
            // shapeContainer1
            // 
            this.shapeContainer1.Location = new Point(0, 0);
            this.shapeContainer1.Margin = new Padding(0);
            this.shapeContainer1.Name = "shapeContainer1";
            this.shapeContainer1.Shapes.AddRange(new Shape[] { this.lineShape1 });
            this.shapeContainer1.Size = new Size(321, 246);
            this.shapeContainer1.TabIndex = 3;
            this.shapeContainer1.TabStop = false;
            // 
            // lineShape1
            // 
            this.lineShape1.Name = "lineShape1";
            this.lineShape1.X1 = -7;
            this.lineShape1.X2 = 318;
            this.lineShape1.Y1 = 39;
            this.lineShape1.Y2 = 39;
            // 
            // BeelinePanel
            // 
            this.BeelinePanel.BackColor = SystemColors.Control;
            this.BeelinePanel.Controls.Add(this.LineLengthTextBox);
            this.BeelinePanel.Controls.Add(this.LineLengthLabel);
            this.BeelinePanel.Location = new Point(3, 47);
            this.BeelinePanel.Name = "BeelinePanel";
            this.BeelinePanel.Size = new Size(300, 150);
            this.BeelinePanel.TabIndex = 4;
            // 
            // LineLengthTextBox
            // 
            this.LineLengthTextBox.Location = new Point(106, 29);
            this.LineLengthTextBox.Name = "LineLengthTextBox";
            this.LineLengthTextBox.Size = new Size(129, 21);
            this.LineLengthTextBox.TabIndex = 1;
            // 
            // LineLengthLabel
            // 
            this.LineLengthLabel.AutoSize = true;
            this.LineLengthLabel.Location = new Point(31, 32);
            this.LineLengthLabel.Name = "LineLengthLabel";
            this.LineLengthLabel.Size = new Size(29, 12);
            this.LineLengthLabel.TabIndex = 0;
            this.LineLengthLabel.Text = "长度";
            // 
            // ArcPanel
            // 
            this.ArcPanel.BackColor = SystemColors.Control;
            this.ArcPanel.Controls.Add(this.ArcLenghtTextBox);
            this.ArcPanel.Controls.Add(this.ArcRadiusTextBox);
            this.ArcPanel.Controls.Add(this.ArcLenghtLabel);
            this.ArcPanel.Controls.Add(this.ArcRadiusLabel);
            this.ArcPanel.Location = new Point(3, 47);
            this.ArcPanel.Name = "ArcPanel";
            this.ArcPanel.Size = new Size(300, 150);
            this.ArcPanel.TabIndex = 5;
            // 
            // ArcLenghtTextBox
            // 
            this.ArcLenghtTextBox.Location = new Point(106, 68);
            this.ArcLenghtTextBox.Name = "ArcLenghtTextBox";
            this.ArcLenghtTextBox.Size = new Size(129, 21);
            this.ArcLenghtTextBox.TabIndex = 3;
            // 
            // ArcRadiusTextBox
            // 
            this.ArcRadiusTextBox.Location = new Point(106, 20);
            this.ArcRadiusTextBox.Name = "ArcRadiusTextBox";
            this.ArcRadiusTextBox.Size = new Size(129, 21);
            this.ArcRadiusTextBox.TabIndex = 2;
            // 
            // ArcLenghtLabel
            // 
            this.ArcLenghtLabel.AutoSize = true;
            this.ArcLenghtLabel.Location = new Point(31, 71);
            this.ArcLenghtLabel.Name = "ArcLenghtLabel";
            this.ArcLenghtLabel.Size = new Size(29, 12);
            this.ArcLenghtLabel.TabIndex = 1;
            this.ArcLenghtLabel.Text = "弧长";
            // 
            // ArcRadiusLabel
            // 
            this.ArcRadiusLabel.AutoSize = true;
            this.ArcRadiusLabel.Location = new Point(31, 23);
            this.ArcRadiusLabel.Name = "ArcRadiusLabel";
            this.ArcRadiusLabel.Size = new Size(29, 12);
            this.ArcRadiusLabel.TabIndex = 0;
            this.ArcRadiusLabel.Text = "半径";
            // 
            // SpiralPanel
            // 
            this.SpiralPanel.BackColor = SystemColors.Control;
            this.SpiralPanel.Controls.Add(this.SpEndRadTextBox);
            this.SpiralPanel.Controls.Add(this.SpStartRadTextBox);
            this.SpiralPanel.Controls.Add(this.SpParamTextBox);
            this.SpiralPanel.Controls.Add(this.SpEndRadLabel);
            this.SpiralPanel.Controls.Add(this.SpStartRadLabel);
            this.SpiralPanel.Controls.Add(this.SpParamLabel);
            this.SpiralPanel.Location = new Point(3, 47);
            this.SpiralPanel.Name = "SpiralPanel";
            this.SpiralPanel.Size = new Size(300, 150);
            this.SpiralPanel.TabIndex = 6;
            // 
            // SpEndRadTextBox
            // 
            this.SpEndRadTextBox.Location = new Point(106, 95);
            this.SpEndRadTextBox.Name = "SpEndRadTextBox";
            this.SpEndRadTextBox.Size = new Size(129, 21);
            this.SpEndRadTextBox.TabIndex = 5;
            // 
            // SpStartRadTextBox
            // 
            this.SpStartRadTextBox.Location = new Point(106, 57);
            this.SpStartRadTextBox.Name = "SpStartRadTextBox";
            this.SpStartRadTextBox.Size = new Size(129, 21);
            this.SpStartRadTextBox.TabIndex = 4;
            // 
            // SpParamTextBox
            // 
            this.SpParamTextBox.Location = new Point(106, 20);
            this.SpParamTextBox.Name = "SpParamTextBox";
            this.SpParamTextBox.Size = new Size(129, 21);
            this.SpParamTextBox.TabIndex = 3;
            // 
            // SpEndRadLabel
            // 
            this.SpEndRadLabel.AutoSize = true;
            this.SpEndRadLabel.Location = new Point(31, 98);
            this.SpEndRadLabel.Name = "SpEndRadLabel";
            this.SpEndRadLabel.Size = new Size(53, 12);
            this.SpEndRadLabel.TabIndex = 2;
            this.SpEndRadLabel.Text = "结束半径";
            // 
            // SpStartRadLabel
            // 
            this.SpStartRadLabel.AutoSize = true;
            this.SpStartRadLabel.Location = new Point(31, 60);
            this.SpStartRadLabel.Name = "SpStartRadLabel";
            this.SpStartRadLabel.Size = new Size(53, 12);
            this.SpStartRadLabel.TabIndex = 1;
            this.SpStartRadLabel.Text = "起始半径";
            // 
            // SpParamLabel
            // 
            this.SpParamLabel.AutoSize = true;
            this.SpParamLabel.Location = new Point(31, 23);
            this.SpParamLabel.Name = "SpParamLabel";
            this.SpParamLabel.Size = new Size(29, 12);
            this.SpParamLabel.TabIndex = 0;
            this.SpParamLabel.Text = "参数";
            // 
            // OK_Btn
            // 
            this.OK_Btn.Location = new Point(66, 208);
            this.OK_Btn.Name = "OK_Btn";
            this.OK_Btn.Size = new Size(75, 23);
            this.OK_Btn.TabIndex = 7;
            this.OK_Btn.Text = "确定";
            this.OK_Btn.UseVisualStyleBackColor = true;
            this.OK_Btn.Click += new EventHandler(this.OK_Btn_Click);
            // 
            // Cancel_Btn
            // 
            this.Cancel_Btn.Location = new Point(183, 208);
            this.Cancel_Btn.Name = "Cancel_Btn";
            this.Cancel_Btn.Size = new Size(75, 23);
            this.Cancel_Btn.TabIndex = 8;
            this.Cancel_Btn.Text = "取消";
            this.Cancel_Btn.UseVisualStyleBackColor = true;
            this.Cancel_Btn.Click += new EventHandler(this.Cancel_Btn_Click);
            // 
            // StartPanel
            // 
            this.StartPanel.BackColor = SystemColors.Control;
            this.StartPanel.Controls.Add(this.StartAngleLabelTextBox);
            this.StartPanel.Controls.Add(this.StartAngleLabel);
            this.StartPanel.Controls.Add(this.StartELabelTextBox);
            this.StartPanel.Controls.Add(this.StartELabel);
            this.StartPanel.Controls.Add(this.StartNLabelTextBox);
            this.StartPanel.Controls.Add(this.StartNLabel);
            this.StartPanel.Controls.Add(this.StartMileageLabelTextBox);
            this.StartPanel.Controls.Add(this.StartMileageLabel);
            this.StartPanel.Location = new Point(3, 47);
            this.StartPanel.Name = "StartPanel";
            this.StartPanel.Size = new Size(300, 150);
            this.StartPanel.TabIndex = 9;
            // 
            // StartAngleLabelTextBox
            // 
            this.StartAngleLabelTextBox.Location = new Point(106, 116);
            this.StartAngleLabelTextBox.Name = "StartAngleLabelTextBox";
            this.StartAngleLabelTextBox.Size = new Size(129, 21);
            this.StartAngleLabelTextBox.TabIndex = 7;
            // 
            // StartAngleLabel
            // 
            this.StartAngleLabel.AutoSize = true;
            this.StartAngleLabel.Location = new Point(31, 121);
            this.StartAngleLabel.Name = "StartAngleLabel";
            this.StartAngleLabel.Size = new Size(41, 12);
            this.StartAngleLabel.TabIndex = 6;
            this.StartAngleLabel.Text = "方位角";
            // 
            // StartELabelTextBox
            // 
            this.StartELabelTextBox.Location = new Point(106, 82);
            this.StartELabelTextBox.Name = "StartELabelTextBox";
            this.StartELabelTextBox.Size = new Size(129, 21);
            this.StartELabelTextBox.TabIndex = 5;
            // 
            // StartELabel
            // 
            this.StartELabel.AutoSize = true;
            this.StartELabel.Location = new Point(33, 84);
            this.StartELabel.Name = "StartELabel";
            this.StartELabel.Size = new Size(11, 12);
            this.StartELabel.TabIndex = 4;
            this.StartELabel.Text = "E";
            // 
            // StartNLabelTextBox
            // 
            this.StartNLabelTextBox.Location = new Point(106, 49);
            this.StartNLabelTextBox.Name = "StartNLabelTextBox";
            this.StartNLabelTextBox.Size = new Size(129, 21);
            this.StartNLabelTextBox.TabIndex = 3;
            // 
            // StartNLabel
            // 
            this.StartNLabel.AutoSize = true;
            this.StartNLabel.Location = new Point(33, 52);
            this.StartNLabel.Name = "StartNLabel";
            this.StartNLabel.Size = new Size(11, 12);
            this.StartNLabel.TabIndex = 2;
            this.StartNLabel.Text = "N";
            // 
            // StartMileageLabelTextBox
            // 
            this.StartMileageLabelTextBox.Location = new Point(106, 15);
            this.StartMileageLabelTextBox.Name = "StartMileageLabelTextBox";
            this.StartMileageLabelTextBox.Size = new Size(129, 21);
            this.StartMileageLabelTextBox.TabIndex = 1;
            // 
            // StartMileageLabel
            // 
            this.StartMileageLabel.AutoSize = true;
            this.StartMileageLabel.Location = new Point(31, 18);
            this.StartMileageLabel.Name = "StartMileageLabel";
            this.StartMileageLabel.Size = new Size(53, 12);
            this.StartMileageLabel.TabIndex = 0;
            this.StartMileageLabel.Text = "起始里程";
            // 
            // StartRadBtn
            // 
            this.StartRadBtn.AutoSize = true;
            this.StartRadBtn.Location = new Point(12, 12);
            this.StartRadBtn.Name = "StartRadBtn";
            this.StartRadBtn.Size = new Size(59, 16);
            this.StartRadBtn.TabIndex = 10;
            this.StartRadBtn.TabStop = true;
            this.StartRadBtn.Text = "起始点";
            this.StartRadBtn.UseVisualStyleBackColor = true;
            this.StartRadBtn.CheckedChanged += new EventHandler(this.StartRadBtn_Click);
            // 
            // CurrentHorLineFrm
            // 
            this.AutoScaleDimensions = new SizeF(6F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(321, 246);
            this.Controls.Add(this.StartRadBtn);
            this.Controls.Add(this.Cancel_Btn);
            this.Controls.Add(this.OK_Btn);
            this.Controls.Add(this.SpiralRadBtn);
            this.Controls.Add(this.ArcRadBtn);
            this.Controls.Add(this.BeelineRadBtn);
            this.Controls.Add(this.shapeContainer1);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "CurrentHorLineFrm";
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "CurrentLineFrm";
            this.BeelinePanel.ResumeLayout(false);
            this.BeelinePanel.PerformLayout();
            this.ArcPanel.ResumeLayout(false);
            this.ArcPanel.PerformLayout();
            this.SpiralPanel.ResumeLayout(false);
            this.SpiralPanel.PerformLayout();
            this.StartPanel.ResumeLayout(false);
            this.StartPanel.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
