Namespace TsApp
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Form1))
        TabControl1 = New TabControl()
        Tab1_Monitoring = New TabPage()
        Pnl_XY = New BufferingPanel()
        Txt_Kikakuchi = New TextBox()
        Pnl_XY_2 = New BufferingPanel()
        Lbl_Target2 = New Label()
        Txt_X2 = New TextBox()
        Lbl_TargetD = New Label()
        Lbl_Direction = New Label()
        Txt_Y2 = New TextBox()
        Txt_Direction = New TextBox()
        Lbl_X2 = New Label()
        Lbl_Y2 = New Label()
        Lbl_pnlXYTitle = New Label()
        Chk_Kanshi = New CheckBox()
        Chk_Distance4 = New CheckBox()
        Chk_Distance3 = New CheckBox()
        Chk_Distance2 = New CheckBox()
        Chk_Distance1 = New CheckBox()
        Lbl_Target1 = New Label()
        Lbl_X1 = New Label()
        Txt_X1 = New TextBox()
        Lbl_KikakuchiM = New Label()
        Lbl_Kikakuchi = New Label()
        Txt_Distance3 = New TextBox()
        Txt_Distance4 = New TextBox()
        Lbl_Y1 = New Label()
        Txt_Distance2 = New TextBox()
        Txt_Distance1 = New TextBox()
        Txt_Y1 = New TextBox()
        Lbl_TrackingScale = New Label()
        TrackingScale = New TrackBar()
        Pnl_Delta = New Panel()
        GroupBox7 = New GroupBox()
        PictureBox10 = New PictureBox()
        Rbt_Delta1 = New RadioButton()
        Rbt_Delta3 = New RadioButton()
        Rbt_Delta2 = New RadioButton()
        Btn_dReset = New Button()
        Txt_dA = New TextBox()
        Txt_dY = New TextBox()
        Txt_dX = New TextBox()
        Btn_dASubtract = New Button()
        Btn_dYSubtract = New Button()
        Btn_dXSubtract = New Button()
        Btn_dAadd = New Button()
        Btn_dYadd = New Button()
        Btn_dXadd = New Button()
        Pic_HoiMark = New PictureBox()
        Pv_Main = New OxyPlot.WindowsForms.PlotView()
        Tab2_Settings = New TabPage()
        SplitContainer1 = New SplitContainer()
        Split_Settings = New SplitContainer()
        Pv_Target = New OxyPlot.WindowsForms.PlotView()
        Pic_HoiMark2 = New PictureBox()
        Pv_SettingView = New OxyPlot.WindowsForms.PlotView()
        TabControl_Settings = New TabControl()
        TabPage3 = New TabPage()
        GroupBox3 = New GroupBox()
        Dgv_Target = New DoubleBufferingDataGridView()
        ToolStrip_Target = New ToolStrip()
        Btn_DgvTargetSave = New ToolStripButton()
        ToolStripSeparator5 = New ToolStripSeparator()
        Btn_DGV_TargetColor = New ToolStripButton()
        Btn_DGV_TargetRefresh = New ToolStripButton()
        Btn_DGV_TargetEdit = New ToolStripButton()
        GroupBox1 = New GroupBox()
        Btn_TargetOK = New Button()
        GroupBox2 = New GroupBox()
        Rbt_TargetNone = New RadioButton()
        Rbt_TargetKotei = New RadioButton()
        Rbt_Target2 = New RadioButton()
        Txt_onTargetAngle = New TextBox()
        Txt_Target2Y = New TextBox()
        Label4 = New Label()
        Txt_TargetAngle = New TextBox()
        Txt_Target2X = New TextBox()
        Label7 = New Label()
        Label6 = New Label()
        Label5 = New Label()
        Txt_Target1Y = New TextBox()
        Txt_Target1X = New TextBox()
        Label2 = New Label()
        Label3 = New Label()
        Label1 = New Label()
        TabPage4 = New TabPage()
        GroupBox6 = New GroupBox()
        Dgv_Hosen = New DoubleBufferingDataGridView()
        ToolStrip_Hosen = New ToolStrip()
        Btn_DGV_HosenRefresh = New ToolStripButton()
        Btn_DGV_HosenEdit = New ToolStripButton()
        Btn_DgvHosenSave = New ToolStripButton()
        ToolStripSeparator6 = New ToolStripSeparator()
        Btn_DGV_HosenColor = New ToolStripButton()
        Panel2 = New Panel()
        Cmb_HosenNo = New ComboBox()
        Lbl_idx = New Label()
        Nud_HosenFontSize = New NumericUpDown()
        Label33 = New Label()
        Label32 = New Label()
        GroupBox4 = New GroupBox()
        Btn_LocalOK = New Button()
        Txt_LocalAngle = New TextBox()
        Txt_LocalY = New TextBox()
        Txt_LocalX = New TextBox()
        Label13 = New Label()
        Label10 = New Label()
        Label12 = New Label()
        Label9 = New Label()
        Label11 = New Label()
        Label8 = New Label()
        TabPage5 = New TabPage()
        Dgv_Point = New DoubleBufferingDataGridView()
        ToolStrip_Point = New ToolStrip()
        Btn_DgvPointSave = New ToolStripButton()
        ToolStripSeparator4 = New ToolStripSeparator()
        ToolStripLabel1 = New ToolStripLabel()
        Cmb_DGV_PointMark = New ToolStripComboBox()
        Btn_DGV_PointColor = New ToolStripButton()
        Btn_DGV_PointRefresh = New ToolStripButton()
        Btn_DGV_PointEdit = New ToolStripButton()
        TabPage6 = New TabPage()
        PictureBox9 = New PictureBox()
        PictureBox5 = New PictureBox()
        PictureBox8 = New PictureBox()
        PictureBox4 = New PictureBox()
        PictureBox7 = New PictureBox()
        PictureBox6 = New PictureBox()
        PictureBox3 = New PictureBox()
        PictureBox2 = New PictureBox()
        PictureBox1 = New PictureBox()
        Txt_DXFLocalXmin = New TextBox()
        Txt_DXFXmin = New TextBox()
        Label16 = New Label()
        Txt_DXFLocalYmax = New TextBox()
        Txt_DXFYmax = New TextBox()
        Label18 = New Label()
        Txt_DXFLocalYmin = New TextBox()
        Txt_DXFYmin = New TextBox()
        Label17 = New Label()
        Txt_DXFLocalXmax = New TextBox()
        Txt_DXFXmax = New TextBox()
        Label15 = New Label()
        Btn_DxfFileRead = New Button()
        Btn_DxfFileDir = New Button()
        Label14 = New Label()
        Txt_DXF = New TextBox()
        Tab3_Device = New TabPage()
        Panel1 = New Panel()
        Chk_UsePato = New CheckBox()
        GroupBox_Pato = New GroupBox()
        GroupBox9 = New GroupBox()
        Btn_PatoNGCommand = New Button()
        Btn_PatoOKCommand = New Button()
        Btn_PatoTest = New Button()
        Txt_PatoCommand = New TextBox()
        Clb_PatoCommand = New CheckedListBox()
        Btn_Unconnect3 = New Button()
        Btn_Connect3 = New Button()
        Txt_PatoNG = New TextBox()
        Txt_PatoOFF = New TextBox()
        Txt_PatoOK = New TextBox()
        Cmb_BaudRate3 = New ComboBox()
        Label26 = New Label()
        Label25 = New Label()
        Label23 = New Label()
        Cmb_PortName3 = New ComboBox()
        Label24 = New Label()
        GroupBox_Ts2 = New GroupBox()
        Btn_Unconnect2 = New Button()
        Txt_LogTS2 = New RichTextBox()
        Btn_Connect2 = New Button()
        Cmb_BaudRate2 = New ComboBox()
        Label21 = New Label()
        Cmb_PortName2 = New ComboBox()
        Label22 = New Label()
        GroupBox5 = New GroupBox()
        Btn_Unconnect1 = New Button()
        Txt_LogTS1 = New RichTextBox()
        Btn_Connect1 = New Button()
        Cmb_BaudRate = New ComboBox()
        Label20 = New Label()
        Cmb_PortName = New ComboBox()
        Label19 = New Label()
        Chk_UseTS2 = New CheckBox()
        GroupBox10 = New GroupBox()
        Label27 = New Label()
        Btn_SoundPlay = New Button()
        Btn_SoundStop = New Button()
        Btn_SoundDir = New Button()
        Btn_SoundDefault = New Button()
        Txt_SoundDir = New TextBox()
        GroupBox8 = New GroupBox()
        Btn_AppTitle = New Button()
        Label28 = New Label()
        Txt_AppTitle = New TextBox()
        Btn_PnlDefault = New Button()
        GroupBox12 = New GroupBox()
        Nud_DXFtxtFontSize = New NumericUpDown()
        Chk_DXF = New CheckBox()
        Label30 = New Label()
        Chk_DXFText = New CheckBox()
        Label29 = New Label()
        GroupBox11 = New GroupBox()
        Pic_BackColor = New PictureBox()
        Chk_HojoMemori = New CheckBox()
        Chk_Memori = New CheckBox()
        Btn_BackColorChange = New Button()
        Split_Monitoring = New SplitContainer()
        Panel4 = New Panel()
        Pic_NowMonitoring = New PictureBox()
        Lbl_MouseXY = New Label()
        GroupBox15 = New GroupBox()
        Rbt_Local = New RadioButton()
        Rbt_Nup = New RadioButton()
        Btn_Screenshot = New Button()
        Btn_DispSettings = New Button()
        GroupBox14 = New GroupBox()
        Chk_OnTarget = New CheckBox()
        Btn_AllViews = New Button()
        GroupBox13 = New GroupBox()
        Btn_Mstop = New Button()
        Btn_Mstart = New Button()
        Panel3 = New Panel()
        Btn_Tools = New Button()
        Btn_Project = New Button()
        Btn_Moni = New Button()
        GroupBox17 = New GroupBox()
        Nud_HikiTxtSize = New NumericUpDown()
        Cmb_HikiAngle = New ComboBox()
        Label34 = New Label()
        Label31 = New Label()
        GroupBox16 = New GroupBox()
        Btn_ShowTarget2 = New Button()
        ToolTip1 = New ToolTip(components)
        SerialTimer = New Timer(components)
        Rbt_DataReceive = New RadioButton()
        Rbt_Timer = New RadioButton()
        TabControl1.SuspendLayout()
        Tab1_Monitoring.SuspendLayout()
        Pnl_XY.SuspendLayout()
        Pnl_XY_2.SuspendLayout()
        CType(TrackingScale, ComponentModel.ISupportInitialize).BeginInit()
        Pnl_Delta.SuspendLayout()
        GroupBox7.SuspendLayout()
        CType(PictureBox10, ComponentModel.ISupportInitialize).BeginInit()
        CType(Pic_HoiMark, ComponentModel.ISupportInitialize).BeginInit()
        Tab2_Settings.SuspendLayout()
        CType(SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.Panel2.SuspendLayout()
        SplitContainer1.SuspendLayout()
        CType(Split_Settings, ComponentModel.ISupportInitialize).BeginInit()
        Split_Settings.Panel1.SuspendLayout()
        Split_Settings.Panel2.SuspendLayout()
        Split_Settings.SuspendLayout()
        CType(Pic_HoiMark2, ComponentModel.ISupportInitialize).BeginInit()
        TabControl_Settings.SuspendLayout()
        TabPage3.SuspendLayout()
        GroupBox3.SuspendLayout()
        CType(Dgv_Target, ComponentModel.ISupportInitialize).BeginInit()
        ToolStrip_Target.SuspendLayout()
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        TabPage4.SuspendLayout()
        GroupBox6.SuspendLayout()
        CType(Dgv_Hosen, ComponentModel.ISupportInitialize).BeginInit()
        ToolStrip_Hosen.SuspendLayout()
        Panel2.SuspendLayout()
        CType(Nud_HosenFontSize, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox4.SuspendLayout()
        TabPage5.SuspendLayout()
        CType(Dgv_Point, ComponentModel.ISupportInitialize).BeginInit()
        ToolStrip_Point.SuspendLayout()
        TabPage6.SuspendLayout()
        CType(PictureBox9, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox5, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox8, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox4, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox7, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox6, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox3, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox2, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        Tab3_Device.SuspendLayout()
        Panel1.SuspendLayout()
        GroupBox_Pato.SuspendLayout()
        GroupBox9.SuspendLayout()
        GroupBox_Ts2.SuspendLayout()
        GroupBox5.SuspendLayout()
        GroupBox10.SuspendLayout()
        GroupBox8.SuspendLayout()
        GroupBox12.SuspendLayout()
        CType(Nud_DXFtxtFontSize, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox11.SuspendLayout()
        CType(Pic_BackColor, ComponentModel.ISupportInitialize).BeginInit()
        CType(Split_Monitoring, ComponentModel.ISupportInitialize).BeginInit()
        Split_Monitoring.Panel1.SuspendLayout()
        Split_Monitoring.Panel2.SuspendLayout()
        Split_Monitoring.SuspendLayout()
        Panel4.SuspendLayout()
        CType(Pic_NowMonitoring, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox15.SuspendLayout()
        GroupBox14.SuspendLayout()
        GroupBox13.SuspendLayout()
        Panel3.SuspendLayout()
        GroupBox17.SuspendLayout()
        CType(Nud_HikiTxtSize, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox16.SuspendLayout()
        SuspendLayout()
        ' 
        ' TabControl1
        ' 
        TabControl1.Appearance = TabAppearance.FlatButtons
        TabControl1.Controls.Add(Tab1_Monitoring)
        TabControl1.Controls.Add(Tab2_Settings)
        TabControl1.Controls.Add(Tab3_Device)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed
        TabControl1.ItemSize = New Size(150, 30)
        TabControl1.Location = New Point(51, 0)
        TabControl1.Multiline = True
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(1543, 857)
        TabControl1.SizeMode = TabSizeMode.Fixed
        TabControl1.TabIndex = 1
        TabControl1.TabStop = False
        ' 
        ' Tab1_Monitoring
        ' 
        Tab1_Monitoring.BackColor = SystemColors.Control
        Tab1_Monitoring.Controls.Add(Pnl_XY)
        Tab1_Monitoring.Controls.Add(Lbl_TrackingScale)
        Tab1_Monitoring.Controls.Add(TrackingScale)
        Tab1_Monitoring.Controls.Add(Pnl_Delta)
        Tab1_Monitoring.Controls.Add(Pic_HoiMark)
        Tab1_Monitoring.Controls.Add(Pv_Main)
        Tab1_Monitoring.ImageIndex = 0
        Tab1_Monitoring.Location = New Point(4, 34)
        Tab1_Monitoring.Name = "Tab1_Monitoring"
        Tab1_Monitoring.Padding = New Padding(3)
        Tab1_Monitoring.Size = New Size(1535, 819)
        Tab1_Monitoring.TabIndex = 0
        Tab1_Monitoring.Text = "TS Monitoring"
        ' 
        ' Pnl_XY
        ' 
        Pnl_XY.Controls.Add(Txt_Kikakuchi)
        Pnl_XY.Controls.Add(Pnl_XY_2)
        Pnl_XY.Controls.Add(Lbl_pnlXYTitle)
        Pnl_XY.Controls.Add(Chk_Kanshi)
        Pnl_XY.Controls.Add(Chk_Distance4)
        Pnl_XY.Controls.Add(Chk_Distance3)
        Pnl_XY.Controls.Add(Chk_Distance2)
        Pnl_XY.Controls.Add(Chk_Distance1)
        Pnl_XY.Controls.Add(Lbl_Target1)
        Pnl_XY.Controls.Add(Lbl_X1)
        Pnl_XY.Controls.Add(Txt_X1)
        Pnl_XY.Controls.Add(Lbl_KikakuchiM)
        Pnl_XY.Controls.Add(Lbl_Kikakuchi)
        Pnl_XY.Controls.Add(Txt_Distance3)
        Pnl_XY.Controls.Add(Txt_Distance4)
        Pnl_XY.Controls.Add(Lbl_Y1)
        Pnl_XY.Controls.Add(Txt_Distance2)
        Pnl_XY.Controls.Add(Txt_Distance1)
        Pnl_XY.Controls.Add(Txt_Y1)
        Pnl_XY.Location = New Point(80, 40)
        Pnl_XY.Name = "Pnl_XY"
        Pnl_XY.Size = New Size(260, 330)
        Pnl_XY.TabIndex = 4
        ' 
        ' Txt_Kikakuchi
        ' 
        Txt_Kikakuchi.BackColor = SystemColors.Window
        Txt_Kikakuchi.Font = New Font("Segoe UI", 9F)
        Txt_Kikakuchi.Location = New Point(169, 294)
        Txt_Kikakuchi.Name = "Txt_Kikakuchi"
        Txt_Kikakuchi.Size = New Size(59, 23)
        Txt_Kikakuchi.TabIndex = 4
        Txt_Kikakuchi.TabStop = False
        Txt_Kikakuchi.Text = "0.000"
        Txt_Kikakuchi.TextAlign = HorizontalAlignment.Right
        ' 
        ' Pnl_XY_2
        ' 
        Pnl_XY_2.BackColor = Color.Transparent
        Pnl_XY_2.Controls.Add(Lbl_Target2)
        Pnl_XY_2.Controls.Add(Txt_X2)
        Pnl_XY_2.Controls.Add(Lbl_TargetD)
        Pnl_XY_2.Controls.Add(Lbl_Direction)
        Pnl_XY_2.Controls.Add(Txt_Y2)
        Pnl_XY_2.Controls.Add(Txt_Direction)
        Pnl_XY_2.Controls.Add(Lbl_X2)
        Pnl_XY_2.Controls.Add(Lbl_Y2)
        Pnl_XY_2.Location = New Point(0, 116)
        Pnl_XY_2.Name = "Pnl_XY_2"
        Pnl_XY_2.Size = New Size(122, 149)
        Pnl_XY_2.TabIndex = 9
        ' 
        ' Lbl_Target2
        ' 
        Lbl_Target2.AutoSize = True
        Lbl_Target2.BackColor = Color.Transparent
        Lbl_Target2.Font = New Font("Meiryo UI", 9F)
        Lbl_Target2.Image = CType(resources.GetObject("Lbl_Target2.Image"), Image)
        Lbl_Target2.ImageAlign = ContentAlignment.MiddleLeft
        Lbl_Target2.Location = New Point(5, 8)
        Lbl_Target2.Name = "Lbl_Target2"
        Lbl_Target2.Size = New Size(86, 15)
        Lbl_Target2.TabIndex = 3
        Lbl_Target2.Text = "　　 Target [2]"
        Lbl_Target2.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Txt_X2
        ' 
        Txt_X2.BackColor = SystemColors.Window
        Txt_X2.Font = New Font("Segoe UI", 9F)
        Txt_X2.Location = New Point(36, 30)
        Txt_X2.Name = "Txt_X2"
        Txt_X2.ReadOnly = True
        Txt_X2.Size = New Size(80, 23)
        Txt_X2.TabIndex = 4
        Txt_X2.TabStop = False
        Txt_X2.Text = "0.000"
        Txt_X2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Lbl_TargetD
        ' 
        Lbl_TargetD.AutoSize = True
        Lbl_TargetD.BackColor = Color.Transparent
        Lbl_TargetD.Font = New Font("Meiryo UI", 9F)
        Lbl_TargetD.Image = CType(resources.GetObject("Lbl_TargetD.Image"), Image)
        Lbl_TargetD.ImageAlign = ContentAlignment.MiddleLeft
        Lbl_TargetD.Location = New Point(5, 95)
        Lbl_TargetD.Name = "Lbl_TargetD"
        Lbl_TargetD.Size = New Size(51, 15)
        Lbl_TargetD.TabIndex = 3
        Lbl_TargetD.Text = "　　 方位"
        Lbl_TargetD.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Lbl_Direction
        ' 
        Lbl_Direction.AutoSize = True
        Lbl_Direction.BackColor = Color.Transparent
        Lbl_Direction.Font = New Font("Meiryo UI", 8F)
        Lbl_Direction.Location = New Point(15, 120)
        Lbl_Direction.Name = "Lbl_Direction"
        Lbl_Direction.Size = New Size(14, 14)
        Lbl_Direction.TabIndex = 3
        Lbl_Direction.Text = "θ"
        ' 
        ' Txt_Y2
        ' 
        Txt_Y2.BackColor = SystemColors.Window
        Txt_Y2.Font = New Font("Segoe UI", 9F)
        Txt_Y2.Location = New Point(36, 59)
        Txt_Y2.Name = "Txt_Y2"
        Txt_Y2.ReadOnly = True
        Txt_Y2.Size = New Size(80, 23)
        Txt_Y2.TabIndex = 4
        Txt_Y2.TabStop = False
        Txt_Y2.Text = "0.000"
        Txt_Y2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_Direction
        ' 
        Txt_Direction.BackColor = SystemColors.Window
        Txt_Direction.Font = New Font("Segoe UI", 9F)
        Txt_Direction.Location = New Point(36, 117)
        Txt_Direction.Name = "Txt_Direction"
        Txt_Direction.ReadOnly = True
        Txt_Direction.Size = New Size(80, 23)
        Txt_Direction.TabIndex = 4
        Txt_Direction.TabStop = False
        Txt_Direction.Text = "0.000"
        Txt_Direction.TextAlign = HorizontalAlignment.Right
        ' 
        ' Lbl_X2
        ' 
        Lbl_X2.AutoSize = True
        Lbl_X2.BackColor = Color.Transparent
        Lbl_X2.Font = New Font("Meiryo UI", 8F)
        Lbl_X2.Location = New Point(15, 33)
        Lbl_X2.Name = "Lbl_X2"
        Lbl_X2.Size = New Size(14, 14)
        Lbl_X2.TabIndex = 3
        Lbl_X2.Text = "X"
        ' 
        ' Lbl_Y2
        ' 
        Lbl_Y2.AutoSize = True
        Lbl_Y2.BackColor = Color.Transparent
        Lbl_Y2.Font = New Font("Meiryo UI", 8F)
        Lbl_Y2.Location = New Point(15, 62)
        Lbl_Y2.Name = "Lbl_Y2"
        Lbl_Y2.Size = New Size(14, 14)
        Lbl_Y2.TabIndex = 3
        Lbl_Y2.Text = "Y"
        ' 
        ' Lbl_pnlXYTitle
        ' 
        Lbl_pnlXYTitle.BackColor = Color.Transparent
        Lbl_pnlXYTitle.Cursor = Cursors.NoMove2D
        Lbl_pnlXYTitle.Dock = DockStyle.Top
        Lbl_pnlXYTitle.Font = New Font("Meiryo UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(128))
        Lbl_pnlXYTitle.Image = CType(resources.GetObject("Lbl_pnlXYTitle.Image"), Image)
        Lbl_pnlXYTitle.ImageAlign = ContentAlignment.MiddleLeft
        Lbl_pnlXYTitle.Location = New Point(0, 0)
        Lbl_pnlXYTitle.Name = "Lbl_pnlXYTitle"
        Lbl_pnlXYTitle.Padding = New Padding(3, 0, 0, 0)
        Lbl_pnlXYTitle.Size = New Size(260, 29)
        Lbl_pnlXYTitle.TabIndex = 3
        Lbl_pnlXYTitle.Text = "　　  観測パネル"
        Lbl_pnlXYTitle.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Chk_Kanshi
        ' 
        Chk_Kanshi.Appearance = Appearance.Button
        Chk_Kanshi.Image = CType(resources.GetObject("Chk_Kanshi.Image"), Image)
        Chk_Kanshi.Location = New Point(50, 288)
        Chk_Kanshi.Name = "Chk_Kanshi"
        Chk_Kanshi.Size = New Size(66, 32)
        Chk_Kanshi.TabIndex = 7
        Chk_Kanshi.Text = "監視"
        Chk_Kanshi.TextImageRelation = TextImageRelation.ImageBeforeText
        Chk_Kanshi.UseVisualStyleBackColor = True
        ' 
        ' Chk_Distance4
        ' 
        Chk_Distance4.AutoSize = True
        Chk_Distance4.BackColor = Color.Transparent
        Chk_Distance4.Font = New Font("Meiryo UI", 10F)
        Chk_Distance4.Image = CType(resources.GetObject("Chk_Distance4.Image"), Image)
        Chk_Distance4.ImageAlign = ContentAlignment.BottomCenter
        Chk_Distance4.Location = New Point(145, 212)
        Chk_Distance4.Name = "Chk_Distance4"
        Chk_Distance4.Size = New Size(55, 22)
        Chk_Distance4.TabIndex = 6
        Chk_Distance4.TabStop = False
        Chk_Distance4.Text = "④"
        Chk_Distance4.TextAlign = ContentAlignment.MiddleCenter
        Chk_Distance4.TextImageRelation = TextImageRelation.ImageBeforeText
        Chk_Distance4.UseVisualStyleBackColor = False
        ' 
        ' Chk_Distance3
        ' 
        Chk_Distance3.AutoSize = True
        Chk_Distance3.BackColor = Color.Transparent
        Chk_Distance3.Font = New Font("Meiryo UI", 10F)
        Chk_Distance3.Image = CType(resources.GetObject("Chk_Distance3.Image"), Image)
        Chk_Distance3.ImageAlign = ContentAlignment.BottomCenter
        Chk_Distance3.Location = New Point(145, 153)
        Chk_Distance3.Name = "Chk_Distance3"
        Chk_Distance3.Size = New Size(55, 22)
        Chk_Distance3.TabIndex = 6
        Chk_Distance3.TabStop = False
        Chk_Distance3.Text = "③"
        Chk_Distance3.TextAlign = ContentAlignment.MiddleCenter
        Chk_Distance3.TextImageRelation = TextImageRelation.ImageBeforeText
        Chk_Distance3.UseVisualStyleBackColor = False
        ' 
        ' Chk_Distance2
        ' 
        Chk_Distance2.AutoSize = True
        Chk_Distance2.BackColor = Color.Transparent
        Chk_Distance2.Font = New Font("Meiryo UI", 10F)
        Chk_Distance2.Image = CType(resources.GetObject("Chk_Distance2.Image"), Image)
        Chk_Distance2.ImageAlign = ContentAlignment.BottomCenter
        Chk_Distance2.Location = New Point(145, 94)
        Chk_Distance2.Name = "Chk_Distance2"
        Chk_Distance2.Size = New Size(55, 22)
        Chk_Distance2.TabIndex = 6
        Chk_Distance2.TabStop = False
        Chk_Distance2.Text = "②"
        Chk_Distance2.TextAlign = ContentAlignment.MiddleCenter
        Chk_Distance2.TextImageRelation = TextImageRelation.ImageBeforeText
        Chk_Distance2.UseVisualStyleBackColor = False
        ' 
        ' Chk_Distance1
        ' 
        Chk_Distance1.AutoSize = True
        Chk_Distance1.BackColor = Color.Transparent
        Chk_Distance1.Font = New Font("Meiryo UI", 10F)
        Chk_Distance1.Image = CType(resources.GetObject("Chk_Distance1.Image"), Image)
        Chk_Distance1.ImageAlign = ContentAlignment.BottomCenter
        Chk_Distance1.Location = New Point(145, 35)
        Chk_Distance1.Name = "Chk_Distance1"
        Chk_Distance1.Size = New Size(55, 22)
        Chk_Distance1.TabIndex = 6
        Chk_Distance1.TabStop = False
        Chk_Distance1.Text = "①"
        Chk_Distance1.TextAlign = ContentAlignment.MiddleCenter
        Chk_Distance1.TextImageRelation = TextImageRelation.ImageBeforeText
        Chk_Distance1.UseVisualStyleBackColor = False
        ' 
        ' Lbl_Target1
        ' 
        Lbl_Target1.AutoSize = True
        Lbl_Target1.BackColor = Color.Transparent
        Lbl_Target1.Font = New Font("Meiryo UI", 9F)
        Lbl_Target1.Image = CType(resources.GetObject("Lbl_Target1.Image"), Image)
        Lbl_Target1.ImageAlign = ContentAlignment.MiddleLeft
        Lbl_Target1.Location = New Point(5, 36)
        Lbl_Target1.Name = "Lbl_Target1"
        Lbl_Target1.Size = New Size(65, 15)
        Lbl_Target1.TabIndex = 3
        Lbl_Target1.Text = "　　 Target"
        Lbl_Target1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Lbl_X1
        ' 
        Lbl_X1.AutoSize = True
        Lbl_X1.BackColor = Color.Transparent
        Lbl_X1.Font = New Font("Meiryo UI", 8F)
        Lbl_X1.Location = New Point(15, 61)
        Lbl_X1.Name = "Lbl_X1"
        Lbl_X1.Size = New Size(14, 14)
        Lbl_X1.TabIndex = 3
        Lbl_X1.Text = "X"
        ' 
        ' Txt_X1
        ' 
        Txt_X1.BackColor = SystemColors.Window
        Txt_X1.Font = New Font("Segoe UI", 9F)
        Txt_X1.Location = New Point(36, 58)
        Txt_X1.Name = "Txt_X1"
        Txt_X1.ReadOnly = True
        Txt_X1.Size = New Size(80, 23)
        Txt_X1.TabIndex = 4
        Txt_X1.TabStop = False
        Txt_X1.Text = "0.000"
        Txt_X1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Lbl_KikakuchiM
        ' 
        Lbl_KikakuchiM.AutoSize = True
        Lbl_KikakuchiM.BackColor = Color.Transparent
        Lbl_KikakuchiM.Font = New Font("Meiryo UI", 9F)
        Lbl_KikakuchiM.Location = New Point(230, 297)
        Lbl_KikakuchiM.Name = "Lbl_KikakuchiM"
        Lbl_KikakuchiM.Size = New Size(19, 15)
        Lbl_KikakuchiM.TabIndex = 3
        Lbl_KikakuchiM.Text = "m"
        ' 
        ' Lbl_Kikakuchi
        ' 
        Lbl_Kikakuchi.AutoSize = True
        Lbl_Kikakuchi.BackColor = Color.Transparent
        Lbl_Kikakuchi.Font = New Font("Meiryo UI", 9F)
        Lbl_Kikakuchi.Location = New Point(169, 276)
        Lbl_Kikakuchi.Name = "Lbl_Kikakuchi"
        Lbl_Kikakuchi.Size = New Size(43, 15)
        Lbl_Kikakuchi.TabIndex = 3
        Lbl_Kikakuchi.Text = "規格値"
        ' 
        ' Txt_Distance3
        ' 
        Txt_Distance3.BackColor = SystemColors.Window
        Txt_Distance3.Font = New Font("Segoe UI", 12F)
        Txt_Distance3.Location = New Point(169, 177)
        Txt_Distance3.Name = "Txt_Distance3"
        Txt_Distance3.ReadOnly = True
        Txt_Distance3.Size = New Size(80, 29)
        Txt_Distance3.TabIndex = 4
        Txt_Distance3.TabStop = False
        Txt_Distance3.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_Distance4
        ' 
        Txt_Distance4.BackColor = SystemColors.Window
        Txt_Distance4.Font = New Font("Segoe UI", 12F)
        Txt_Distance4.Location = New Point(169, 236)
        Txt_Distance4.Name = "Txt_Distance4"
        Txt_Distance4.ReadOnly = True
        Txt_Distance4.Size = New Size(80, 29)
        Txt_Distance4.TabIndex = 4
        Txt_Distance4.TabStop = False
        Txt_Distance4.TextAlign = HorizontalAlignment.Right
        ' 
        ' Lbl_Y1
        ' 
        Lbl_Y1.AutoSize = True
        Lbl_Y1.BackColor = Color.Transparent
        Lbl_Y1.Font = New Font("Meiryo UI", 8F)
        Lbl_Y1.Location = New Point(15, 90)
        Lbl_Y1.Name = "Lbl_Y1"
        Lbl_Y1.Size = New Size(14, 14)
        Lbl_Y1.TabIndex = 3
        Lbl_Y1.Text = "Y"
        ' 
        ' Txt_Distance2
        ' 
        Txt_Distance2.BackColor = SystemColors.Window
        Txt_Distance2.Font = New Font("Segoe UI", 12F)
        Txt_Distance2.Location = New Point(169, 118)
        Txt_Distance2.Name = "Txt_Distance2"
        Txt_Distance2.ReadOnly = True
        Txt_Distance2.Size = New Size(80, 29)
        Txt_Distance2.TabIndex = 4
        Txt_Distance2.TabStop = False
        Txt_Distance2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_Distance1
        ' 
        Txt_Distance1.BackColor = SystemColors.Window
        Txt_Distance1.Font = New Font("Segoe UI", 12F)
        Txt_Distance1.Location = New Point(169, 59)
        Txt_Distance1.Name = "Txt_Distance1"
        Txt_Distance1.ReadOnly = True
        Txt_Distance1.Size = New Size(80, 29)
        Txt_Distance1.TabIndex = 4
        Txt_Distance1.TabStop = False
        Txt_Distance1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_Y1
        ' 
        Txt_Y1.BackColor = SystemColors.Window
        Txt_Y1.Font = New Font("Segoe UI", 9F)
        Txt_Y1.Location = New Point(36, 87)
        Txt_Y1.Name = "Txt_Y1"
        Txt_Y1.ReadOnly = True
        Txt_Y1.Size = New Size(80, 23)
        Txt_Y1.TabIndex = 4
        Txt_Y1.TabStop = False
        Txt_Y1.Text = "0.000"
        Txt_Y1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Lbl_TrackingScale
        ' 
        Lbl_TrackingScale.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Lbl_TrackingScale.Location = New Point(1482, 76)
        Lbl_TrackingScale.Name = "Lbl_TrackingScale"
        Lbl_TrackingScale.Size = New Size(50, 20)
        Lbl_TrackingScale.TabIndex = 4
        Lbl_TrackingScale.Text = "100m"
        Lbl_TrackingScale.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' TrackingScale
        ' 
        TrackingScale.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        TrackingScale.AutoSize = False
        TrackingScale.BackColor = SystemColors.Control
        TrackingScale.LargeChange = 10
        TrackingScale.Location = New Point(1491, 91)
        TrackingScale.Margin = New Padding(2)
        TrackingScale.Maximum = 100
        TrackingScale.Name = "TrackingScale"
        TrackingScale.Orientation = Orientation.Vertical
        TrackingScale.RightToLeft = RightToLeft.Yes
        TrackingScale.Size = New Size(41, 393)
        TrackingScale.TabIndex = 0
        TrackingScale.TabStop = False
        TrackingScale.TickFrequency = 10
        TrackingScale.TickStyle = TickStyle.Both
        ' 
        ' Pnl_Delta
        ' 
        Pnl_Delta.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Pnl_Delta.BackColor = Color.WhiteSmoke
        Pnl_Delta.Controls.Add(GroupBox7)
        Pnl_Delta.Controls.Add(Btn_dReset)
        Pnl_Delta.Controls.Add(Txt_dA)
        Pnl_Delta.Controls.Add(Txt_dY)
        Pnl_Delta.Controls.Add(Txt_dX)
        Pnl_Delta.Controls.Add(Btn_dASubtract)
        Pnl_Delta.Controls.Add(Btn_dYSubtract)
        Pnl_Delta.Controls.Add(Btn_dXSubtract)
        Pnl_Delta.Controls.Add(Btn_dAadd)
        Pnl_Delta.Controls.Add(Btn_dYadd)
        Pnl_Delta.Controls.Add(Btn_dXadd)
        Pnl_Delta.Location = New Point(1165, 6)
        Pnl_Delta.Name = "Pnl_Delta"
        Pnl_Delta.Size = New Size(288, 162)
        Pnl_Delta.TabIndex = 4
        Pnl_Delta.Visible = False
        ' 
        ' GroupBox7
        ' 
        GroupBox7.Controls.Add(PictureBox10)
        GroupBox7.Controls.Add(Rbt_Delta1)
        GroupBox7.Controls.Add(Rbt_Delta3)
        GroupBox7.Controls.Add(Rbt_Delta2)
        GroupBox7.Location = New Point(213, 12)
        GroupBox7.Name = "GroupBox7"
        GroupBox7.Size = New Size(65, 98)
        GroupBox7.TabIndex = 4
        GroupBox7.TabStop = False
        ' 
        ' PictureBox10
        ' 
        PictureBox10.BackColor = Color.WhiteSmoke
        PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), Image)
        PictureBox10.Location = New Point(6, -4)
        PictureBox10.Name = "PictureBox10"
        PictureBox10.Size = New Size(24, 24)
        PictureBox10.TabIndex = 4
        PictureBox10.TabStop = False
        ' 
        ' Rbt_Delta1
        ' 
        Rbt_Delta1.AutoSize = True
        Rbt_Delta1.Checked = True
        Rbt_Delta1.Font = New Font("Segoe UI", 9F)
        Rbt_Delta1.Location = New Point(7, 22)
        Rbt_Delta1.Name = "Rbt_Delta1"
        Rbt_Delta1.Size = New Size(40, 19)
        Rbt_Delta1.TabIndex = 6
        Rbt_Delta1.TabStop = True
        Rbt_Delta1.Text = "0.1"
        Rbt_Delta1.UseVisualStyleBackColor = True
        ' 
        ' Rbt_Delta3
        ' 
        Rbt_Delta3.AutoSize = True
        Rbt_Delta3.Font = New Font("Segoe UI", 9F)
        Rbt_Delta3.Location = New Point(7, 70)
        Rbt_Delta3.Name = "Rbt_Delta3"
        Rbt_Delta3.Size = New Size(52, 19)
        Rbt_Delta3.TabIndex = 6
        Rbt_Delta3.Text = "0.001"
        Rbt_Delta3.UseVisualStyleBackColor = True
        ' 
        ' Rbt_Delta2
        ' 
        Rbt_Delta2.AutoSize = True
        Rbt_Delta2.Font = New Font("Segoe UI", 9F)
        Rbt_Delta2.Location = New Point(7, 46)
        Rbt_Delta2.Name = "Rbt_Delta2"
        Rbt_Delta2.Size = New Size(46, 19)
        Rbt_Delta2.TabIndex = 6
        Rbt_Delta2.Text = "0.01"
        Rbt_Delta2.UseVisualStyleBackColor = True
        ' 
        ' Btn_dReset
        ' 
        Btn_dReset.Image = CType(resources.GetObject("Btn_dReset.Image"), Image)
        Btn_dReset.Location = New Point(11, 124)
        Btn_dReset.Name = "Btn_dReset"
        Btn_dReset.Size = New Size(28, 28)
        Btn_dReset.TabIndex = 7
        Btn_dReset.UseVisualStyleBackColor = True
        ' 
        ' Txt_dA
        ' 
        Txt_dA.BackColor = SystemColors.Window
        Txt_dA.Font = New Font("Segoe UI", 9F)
        Txt_dA.Location = New Point(143, 87)
        Txt_dA.Name = "Txt_dA"
        Txt_dA.Size = New Size(60, 23)
        Txt_dA.TabIndex = 5
        Txt_dA.TabStop = False
        Txt_dA.Text = "0.000"
        Txt_dA.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_dY
        ' 
        Txt_dY.BackColor = SystemColors.Window
        Txt_dY.Font = New Font("Segoe UI", 9F)
        Txt_dY.Location = New Point(77, 87)
        Txt_dY.Name = "Txt_dY"
        Txt_dY.Size = New Size(60, 23)
        Txt_dY.TabIndex = 5
        Txt_dY.TabStop = False
        Txt_dY.Text = "0.000"
        Txt_dY.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_dX
        ' 
        Txt_dX.BackColor = SystemColors.Window
        Txt_dX.Font = New Font("Segoe UI", 9F)
        Txt_dX.Location = New Point(11, 87)
        Txt_dX.Name = "Txt_dX"
        Txt_dX.Size = New Size(60, 23)
        Txt_dX.TabIndex = 5
        Txt_dX.TabStop = False
        InitializeSettingsTab()
        InitializeDeviceTab()
        InitializeMonitoringTab()
    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents Tab1_Monitoring As TabPage
    Friend WithEvents Tab2_Settings As TabPage
    Friend WithEvents TabControl_Settings As TabControl
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Tab3_Device As TabPage
    Friend WithEvents Pv_Main As OxyPlot.WindowsForms.PlotView
    Friend WithEvents Split_Settings As SplitContainer
    Friend WithEvents Pv_Target As OxyPlot.WindowsForms.PlotView
    Friend WithEvents Pv_SettingView As OxyPlot.WindowsForms.PlotView
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Txt_Target1Y As TextBox
    Friend WithEvents Txt_Target1X As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Btn_TargetOK As Button
    Friend WithEvents Rbt_TargetNone As RadioButton
    Friend WithEvents Rbt_TargetKotei As RadioButton
    Friend WithEvents Rbt_Target2 As RadioButton
    Friend WithEvents Txt_onTargetAngle As TextBox
    Friend WithEvents Txt_Target2Y As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Txt_TargetAngle As TextBox
    Friend WithEvents Txt_Target2X As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Txt_LocalAngle As TextBox
    Friend WithEvents Txt_LocalY As TextBox
    Friend WithEvents Txt_LocalX As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents ToolStrip_Point As ToolStrip
    Friend WithEvents Dgv_Point As DoubleBufferingDataGridView
    Friend WithEvents ToolStrip_Target As ToolStrip
    Friend WithEvents Label14 As Label
    Friend WithEvents Txt_DXF As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Txt_DXFXmin As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Txt_DXFYmax As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Txt_DXFYmin As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Txt_DXFXmax As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Btn_DxfFileRead As Button
    Friend WithEvents Btn_DxfFileDir As Button
    Friend WithEvents Btn_LocalOK As Button
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Chk_UsePato As CheckBox
    Friend WithEvents Chk_UseTS2 As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GroupBox_Pato As GroupBox
    Friend WithEvents Btn_Unconnect3 As Button
    Friend WithEvents Btn_Connect3 As Button
    Friend WithEvents Cmb_BaudRate3 As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Cmb_PortName3 As ComboBox
    Friend WithEvents Label24 As Label
    Friend WithEvents GroupBox_Ts2 As GroupBox
    Friend WithEvents Btn_Unconnect2 As Button
    Friend WithEvents Btn_Connect2 As Button
    Friend WithEvents Cmb_BaudRate2 As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Cmb_PortName2 As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Btn_Unconnect1 As Button
    Friend WithEvents Btn_Connect1 As Button
    Friend WithEvents Cmb_BaudRate As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Cmb_PortName As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents Btn_PatoNGCommand As Button
    Friend WithEvents Btn_PatoOKCommand As Button
    Friend WithEvents Btn_PatoTest As Button
    Friend WithEvents Txt_PatoCommand As TextBox
    Friend WithEvents Clb_PatoCommand As CheckedListBox
    Friend WithEvents Txt_PatoNG As TextBox
    Friend WithEvents Txt_PatoOK As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Txt_SoundDir As TextBox
    Friend WithEvents Btn_SoundStop As Button
    Friend WithEvents Btn_SoundDefault As Button
    Friend WithEvents Txt_PatoOFF As TextBox
    Friend WithEvents Btn_SoundPlay As Button
    Friend WithEvents Btn_SoundDir As Button
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents Btn_AppTitle As Button
    Friend WithEvents Label28 As Label
    Friend WithEvents Txt_AppTitle As TextBox
    Friend WithEvents TrackingScale As TrackBar
    Friend WithEvents Label29 As Label
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents Pic_BackColor As PictureBox
    Friend WithEvents Chk_HojoMemori As CheckBox
    Friend WithEvents Chk_Memori As CheckBox
    Friend WithEvents Btn_BackColorChange As Button
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents Nud_DXFtxtFontSize As NumericUpDown
    Friend WithEvents Chk_DXF As CheckBox
    Friend WithEvents Label30 As Label
    Friend WithEvents Chk_DXFText As CheckBox
    Friend WithEvents Lbl_Target1 As Label
    Friend WithEvents Lbl_Y1 As Label
    Friend WithEvents Txt_X1 As TextBox
    Friend WithEvents Lbl_X1 As Label
    Friend WithEvents Lbl_TargetD As Label
    Friend WithEvents Lbl_Target2 As Label
    Friend WithEvents Txt_Y2 As TextBox
    Friend WithEvents Lbl_Y2 As Label
    Friend WithEvents Txt_Direction As TextBox
    Friend WithEvents Txt_X2 As TextBox
    Friend WithEvents Lbl_Direction As Label
    Friend WithEvents Lbl_X2 As Label
    Friend WithEvents Txt_Y1 As TextBox
    Friend WithEvents Btn_PnlDefault As Button
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents Cmb_DGV_PointMark As ToolStripComboBox
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents Btn_DGV_PointColor As ToolStripButton
    Friend WithEvents Btn_DGV_PointRefresh As ToolStripButton
    Friend WithEvents Btn_DGV_PointEdit As ToolStripButton
    Friend WithEvents Dgv_Target As DoubleBufferingDataGridView
    Friend WithEvents Btn_DGV_TargetColor As ToolStripButton
    Friend WithEvents Btn_DGV_TargetRefresh As ToolStripButton
    Friend WithEvents Btn_DGV_TargetEdit As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents Pic_HoiMark As PictureBox
    Friend WithEvents Pnl_XY As BufferingPanel
    Friend WithEvents Pic_HoiMark2 As PictureBox
    Friend WithEvents Split_Monitoring As SplitContainer
    Friend WithEvents Txt_DXFLocalXmin As TextBox
    Friend WithEvents Txt_DXFLocalYmax As TextBox
    Friend WithEvents Txt_DXFLocalYmin As TextBox
    Friend WithEvents Txt_DXFLocalXmax As TextBox
    Friend WithEvents PictureBox9 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Btn_SShot As ToolStripButton
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Dgv_Hosen As DoubleBufferingDataGridView
    Friend WithEvents ToolStrip_Hosen As ToolStrip
    Friend WithEvents Btn_DGV_HosenColor As ToolStripButton
    Friend WithEvents Btn_DGV_HosenRefresh As ToolStripButton
    Friend WithEvents Btn_DGV_HosenEdit As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents Cmb_DGV_HosenNo As ToolStripComboBox
    Friend WithEvents Lbl_idx As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Nud_HosenFontSize As NumericUpDown
    Friend WithEvents Label32 As Label
    Friend WithEvents Btn_DgvHosenSave As ToolStripButton
    Friend WithEvents Label33 As Label
    Friend WithEvents Cmb_HosenNo As ComboBox
    Friend WithEvents Btn_DgvTargetSave As ToolStripButton
    Friend WithEvents Btn_DgvPointSave As ToolStripButton
    Friend WithEvents Txt_Distance3 As TextBox
    Friend WithEvents Txt_Distance4 As TextBox
    Friend WithEvents Txt_Distance2 As TextBox
    Friend WithEvents Txt_Distance1 As TextBox
    Friend WithEvents Chk_Distance1 As CheckBox
    Friend WithEvents Chk_Distance4 As CheckBox
    Friend WithEvents Chk_Distance3 As CheckBox
    Friend WithEvents Chk_Distance2 As CheckBox
    Friend WithEvents Chk_Kanshi As CheckBox
    Friend WithEvents Lbl_pnlXYTitle As Label
    Friend WithEvents Txt_Kikakuchi As TextBox
    Friend WithEvents Lbl_Kikakuchi As Label
    Friend WithEvents Txt_LogTS1 As RichTextBox
    Friend WithEvents Txt_LogTS2 As RichTextBox
    Friend WithEvents Pnl_Delta As Panel
    Friend WithEvents Txt_dA As TextBox
    Friend WithEvents Txt_dY As TextBox
    Friend WithEvents Txt_dX As TextBox
    Friend WithEvents Btn_dASubtract As Button
    Friend WithEvents Btn_dYSubtract As Button
    Friend WithEvents Btn_dXSubtract As Button
    Friend WithEvents Btn_dAadd As Button
    Friend WithEvents Btn_dYadd As Button
    Friend WithEvents Btn_dXadd As Button
    Friend WithEvents Rbt_Delta3 As RadioButton
    Friend WithEvents Rbt_Delta2 As RadioButton
    Friend WithEvents Rbt_Delta1 As RadioButton
    Friend WithEvents Btn_dReset As Button
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents Btn_Moni As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Btn_Tools As Button
    Friend WithEvents Btn_Project As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents Btn_Mstart As Button
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents Rbt_Nup As RadioButton
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents Chk_OnTarget As CheckBox
    Friend WithEvents Btn_AllViews As Button

End Class
End Namespace
