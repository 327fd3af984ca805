Namespace TsApp
Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeSettingsTab()
        Dim resources As New ComponentModel.ComponentResourceManager(GetType(Form1))
        Txt_dX.Text = "0.000"
        Txt_dX.TextAlign = HorizontalAlignment.Right
        'Btn_dASubtract
        Btn_dASubtract.Image = CType(resources.GetObject("Btn_dASubtract.Image"), Image)
        Btn_dASubtract.Location = New Point(143, 48)
        Btn_dASubtract.Name = "Btn_dASubtract"
        Btn_dASubtract.Size = New Size(60, 30)
        Btn_dASubtract.TabIndex = 0
        Btn_dASubtract.Text = "-θ"
        Btn_dASubtract.TextAlign = ContentAlignment.MiddleRight
        Btn_dASubtract.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_dASubtract.UseVisualStyleBackColor = True
        'Btn_dYSubtract
        Btn_dYSubtract.Image = CType(resources.GetObject("Btn_dYSubtract.Image"), Image)
        Btn_dYSubtract.Location = New Point(77, 48)
        Btn_dYSubtract.Name = "Btn_dYSubtract"
        Btn_dYSubtract.Size = New Size(60, 30)
        Btn_dYSubtract.TabIndex = 0
        Btn_dYSubtract.Text = "-Y"
        Btn_dYSubtract.TextAlign = ContentAlignment.MiddleRight
        Btn_dYSubtract.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_dYSubtract.UseVisualStyleBackColor = True
        'Btn_dXSubtract
        Btn_dXSubtract.Image = CType(resources.GetObject("Btn_dXSubtract.Image"), Image)
        Btn_dXSubtract.Location = New Point(11, 48)
        Btn_dXSubtract.Name = "Btn_dXSubtract"
        Btn_dXSubtract.Size = New Size(60, 30)
        Btn_dXSubtract.TabIndex = 0
        Btn_dXSubtract.Text = "-X"
        Btn_dXSubtract.TextAlign = ContentAlignment.MiddleRight
        Btn_dXSubtract.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_dXSubtract.UseVisualStyleBackColor = True
        'Btn_dAadd
        Btn_dAadd.Image = CType(resources.GetObject("Btn_dAadd.Image"), Image)
        Btn_dAadd.Location = New Point(143, 12)
        Btn_dAadd.Name = "Btn_dAadd"
        Btn_dAadd.Size = New Size(60, 30)
        Btn_dAadd.TabIndex = 0
        Btn_dAadd.Text = "+θ"
        Btn_dAadd.TextAlign = ContentAlignment.MiddleRight
        Btn_dAadd.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_dAadd.UseVisualStyleBackColor = True
        'Btn_dYadd
        Btn_dYadd.Image = CType(resources.GetObject("Btn_dYadd.Image"), Image)
        Btn_dYadd.Location = New Point(77, 12)
        Btn_dYadd.Name = "Btn_dYadd"
        Btn_dYadd.Size = New Size(60, 30)
        Btn_dYadd.TabIndex = 0
        Btn_dYadd.Text = "+Y"
        Btn_dYadd.TextAlign = ContentAlignment.MiddleRight
        Btn_dYadd.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_dYadd.UseVisualStyleBackColor = True
        'Btn_dXadd
        Btn_dXadd.Image = CType(resources.GetObject("Btn_dXadd.Image"), Image)
        Btn_dXadd.Location = New Point(11, 12)
        Btn_dXadd.Name = "Btn_dXadd"
        Btn_dXadd.Size = New Size(60, 30)
        Btn_dXadd.TabIndex = 0
        Btn_dXadd.Text = "+X"
        Btn_dXadd.TextAlign = ContentAlignment.MiddleRight
        Btn_dXadd.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_dXadd.UseVisualStyleBackColor = True
        'Pic_HoiMark
        Pic_HoiMark.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Pic_HoiMark.Location = New Point(1459, 6)
        Pic_HoiMark.Name = "Pic_HoiMark"
        Pic_HoiMark.Size = New Size(70, 70)
        Pic_HoiMark.TabIndex = 4
        Pic_HoiMark.TabStop = False
        'Pv_Main
        Pv_Main.BackColor = SystemColors.Window
        Pv_Main.Dock = DockStyle.Fill
        Pv_Main.Location = New Point(3, 3)
        Pv_Main.Name = "Pv_Main"
        Pv_Main.PanCursor = Cursors.Hand
        Pv_Main.Size = New Size(1529, 813)
        Pv_Main.TabIndex = 2
        Pv_Main.Text = "PlotView1"
        Pv_Main.ZoomHorizontalCursor = Cursors.SizeWE
        Pv_Main.ZoomRectangleCursor = Cursors.SizeNWSE
        Pv_Main.ZoomVerticalCursor = Cursors.SizeNS
        'Tab2_Settings
        Tab2_Settings.BackColor = Color.White
        Tab2_Settings.Controls.Add(SplitContainer1)
        Tab2_Settings.ImageIndex = 1
        Tab2_Settings.Location = New Point(4, 34)
        Tab2_Settings.Name = "Tab2_Settings"
        Tab2_Settings.Padding = New Padding(3)
        Tab2_Settings.Size = New Size(1535, 819)
        Tab2_Settings.TabIndex = 1
        Tab2_Settings.Text = "Settings"
        'SplitContainer1
        SplitContainer1.BackColor = Color.White
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.FixedPanel = FixedPanel.Panel2
        SplitContainer1.Location = New Point(3, 3)
        SplitContainer1.Name = "SplitContainer1"
        'SplitContainer1.Panel1
        SplitContainer1.Panel1.Controls.Add(Split_Settings)
        'SplitContainer1.Panel2
        SplitContainer1.Panel2.Controls.Add(TabControl_Settings)
        SplitContainer1.Size = New Size(1529, 813)
        SplitContainer1.SplitterDistance = 965
        SplitContainer1.TabIndex = 1
        'Split_Settings
        Split_Settings.Dock = DockStyle.Fill
        Split_Settings.Location = New Point(0, 0)
        Split_Settings.Name = "Split_Settings"
        'Split_Settings.Panel1
        Split_Settings.Panel1.Controls.Add(Pv_Target)
        'Split_Settings.Panel2
        Split_Settings.Panel2.Controls.Add(Pic_HoiMark2)
        Split_Settings.Panel2.Controls.Add(Pv_SettingView)
        Split_Settings.Size = New Size(965, 813)
        Split_Settings.SplitterDistance = 462
        Split_Settings.TabIndex = 0
        'Pv_Target
        Pv_Target.Dock = DockStyle.Fill
        Pv_Target.Location = New Point(0, 0)
        Pv_Target.Name = "Pv_Target"
        Pv_Target.PanCursor = Cursors.Hand
        Pv_Target.Size = New Size(462, 813)
        Pv_Target.TabIndex = 3
        Pv_Target.Text = "PlotView2"
        Pv_Target.ZoomHorizontalCursor = Cursors.SizeWE
        Pv_Target.ZoomRectangleCursor = Cursors.SizeNWSE
        Pv_Target.ZoomVerticalCursor = Cursors.SizeNS
        'Pic_HoiMark2
        Pic_HoiMark2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Pic_HoiMark2.Location = New Point(426, 4)
        Pic_HoiMark2.Name = "Pic_HoiMark2"
        Pic_HoiMark2.Size = New Size(70, 70)
        Pic_HoiMark2.TabIndex = 5
        Pic_HoiMark2.TabStop = False
        'Pv_SettingView
        Pv_SettingView.Dock = DockStyle.Fill
        Pv_SettingView.Location = New Point(0, 0)
        Pv_SettingView.Name = "Pv_SettingView"
        Pv_SettingView.PanCursor = Cursors.Hand
        Pv_SettingView.Size = New Size(499, 813)
        Pv_SettingView.TabIndex = 3
        Pv_SettingView.Text = "PlotView3"
        Pv_SettingView.ZoomHorizontalCursor = Cursors.SizeWE
        Pv_SettingView.ZoomRectangleCursor = Cursors.SizeNWSE
        Pv_SettingView.ZoomVerticalCursor = Cursors.SizeNS
        'TabControl_Settings
        TabControl_Settings.Controls.Add(TabPage3)
        TabControl_Settings.Controls.Add(TabPage4)
        TabControl_Settings.Controls.Add(TabPage5)
        TabControl_Settings.Controls.Add(TabPage6)
        TabControl_Settings.Dock = DockStyle.Fill
        TabControl_Settings.ItemSize = New Size(120, 30)
        TabControl_Settings.Location = New Point(0, 0)
        TabControl_Settings.Name = "TabControl_Settings"
        TabControl_Settings.SelectedIndex = 0
        TabControl_Settings.Size = New Size(560, 813)
        TabControl_Settings.SizeMode = TabSizeMode.Fixed
        TabControl_Settings.TabIndex = 0
        TabControl_Settings.TabStop = False
        'TabPage3
        TabPage3.BackColor = Color.White
        TabPage3.Controls.Add(GroupBox3)
        TabPage3.Controls.Add(GroupBox1)
        TabPage3.ImageIndex = 3
        TabPage3.Location = New Point(4, 34)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New Padding(3)
        TabPage3.Size = New Size(552, 775)
        TabPage3.TabIndex = 0
        TabPage3.Text = "ターゲット"
        'GroupBox3
        GroupBox3.Controls.Add(Dgv_Target)
        GroupBox3.Controls.Add(ToolStrip_Target)
        GroupBox3.Dock = DockStyle.Fill
        GroupBox3.Location = New Point(3, 260)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New Size(546, 512)
        GroupBox3.TabIndex = 1
        GroupBox3.TabStop = False
        GroupBox3.Text = "線形"
        'Dgv_Target
        Dgv_Target.AllowUserToAddRows = False
        Dgv_Target.AllowUserToDeleteRows = False
        Dgv_Target.AllowUserToResizeColumns = False
        Dgv_Target.AllowUserToResizeRows = False
        Dgv_Target.BackgroundColor = Color.White
        Dgv_Target.BorderStyle = BorderStyle.None
        Dgv_Target.Dock = DockStyle.Fill
        Dgv_Target.GridColor = SystemColors.ActiveCaption
        Dgv_Target.Location = New Point(3, 50)
        Dgv_Target.Name = "Dgv_Target"
        Dgv_Target.Size = New Size(540, 459)
        Dgv_Target.TabIndex = 3
        Dgv_Target.TabStop = False
        'ToolStrip_Target
        ToolStrip_Target.Font = New Font("Meiryo UI", 9.0F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ToolStrip_Target.Items.AddRange(New ToolStripItem() {Btn_DgvTargetSave, ToolStripSeparator5, Btn_DGV_TargetColor, Btn_DGV_TargetRefresh, Btn_DGV_TargetEdit})
        ToolStrip_Target.Location = New Point(3, 19)
        ToolStrip_Target.Name = "ToolStrip_Target"
        ToolStrip_Target.Size = New Size(540, 31)
        ToolStrip_Target.TabIndex = 0
        ToolStrip_Target.Text = "ToolStrip3"
        'Btn_DgvTargetSave
        Btn_DgvTargetSave.Image = CType(resources.GetObject("Btn_DgvTargetSave.Image"), Image)
        Btn_DgvTargetSave.ImageScaling = ToolStripItemImageScaling.None
        Btn_DgvTargetSave.ImageTransparentColor = Color.Magenta
        Btn_DgvTargetSave.Name = "Btn_DgvTargetSave"
        Btn_DgvTargetSave.Size = New Size(59, 28)
        Btn_DgvTargetSave.Text = "保存"
        'ToolStripSeparator5
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New Size(6, 31)
        'Btn_DGV_TargetColor
        Btn_DGV_TargetColor.Image = CType(resources.GetObject("Btn_DGV_TargetColor.Image"), Image)
        Btn_DGV_TargetColor.ImageScaling = ToolStripItemImageScaling.None
        Btn_DGV_TargetColor.ImageTransparentColor = Color.Magenta
        Btn_DGV_TargetColor.Name = "Btn_DGV_TargetColor"
        Btn_DGV_TargetColor.Size = New Size(47, 28)
        Btn_DGV_TargetColor.Text = "色"
        Btn_DGV_TargetColor.ToolTipText = "選択中の行" & vbCrLf & "【色】一括変更"
        'Btn_DGV_TargetRefresh
        Btn_DGV_TargetRefresh.Alignment = ToolStripItemAlignment.Right
        Btn_DGV_TargetRefresh.Image = CType(resources.GetObject("Btn_DGV_TargetRefresh.Image"), Image)
        Btn_DGV_TargetRefresh.ImageScaling = ToolStripItemImageScaling.None
        Btn_DGV_TargetRefresh.ImageTransparentColor = Color.Magenta
        Btn_DGV_TargetRefresh.Name = "Btn_DGV_TargetRefresh"
        Btn_DGV_TargetRefresh.Size = New Size(59, 28)
        Btn_DGV_TargetRefresh.Text = "更新"
        Btn_DGV_TargetRefresh.ToolTipText = "表の編集を" & vbCrLf & "更新する"
        'Btn_DGV_TargetEdit
        Btn_DGV_TargetEdit.Alignment = ToolStripItemAlignment.Right
        Btn_DGV_TargetEdit.Image = CType(resources.GetObject("Btn_DGV_TargetEdit.Image"), Image)
        Btn_DGV_TargetEdit.ImageScaling = ToolStripItemImageScaling.None
        Btn_DGV_TargetEdit.ImageTransparentColor = Color.Magenta
        Btn_DGV_TargetEdit.Name = "Btn_DGV_TargetEdit"
        Btn_DGV_TargetEdit.Size = New Size(59, 28)
        Btn_DGV_TargetEdit.Text = "編集"
        Btn_DGV_TargetEdit.ToolTipText = "CSVエディタで" & vbCrLf & "表を編集"
        'GroupBox1
        GroupBox1.Controls.Add(Btn_TargetOK)
        GroupBox1.Controls.Add(GroupBox2)
        GroupBox1.Controls.Add(Txt_Target1Y)
        GroupBox1.Controls.Add(Txt_Target1X)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(Label3)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Dock = DockStyle.Top
        GroupBox1.Location = New Point(3, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(546, 257)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "ターゲットプリズム"
        'Btn_TargetOK
        Btn_TargetOK.Image = CType(resources.GetObject("Btn_TargetOK.Image"), Image)
        Btn_TargetOK.Location = New Point(435, 215)
        Btn_TargetOK.Name = "Btn_TargetOK"
        Btn_TargetOK.Size = New Size(75, 30)
        Btn_TargetOK.TabIndex = 3
        Btn_TargetOK.TabStop = False
        Btn_TargetOK.Text = "適用"
        Btn_TargetOK.TextAlign = ContentAlignment.MiddleRight
        Btn_TargetOK.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_TargetOK.UseVisualStyleBackColor = True
        'GroupBox2
        GroupBox2.Controls.Add(Rbt_TargetNone)
        GroupBox2.Controls.Add(Rbt_TargetKotei)
        GroupBox2.Controls.Add(Rbt_Target2)
        GroupBox2.Controls.Add(Txt_onTargetAngle)
        GroupBox2.Controls.Add(Txt_Target2Y)
        GroupBox2.Controls.Add(Label4)
        GroupBox2.Controls.Add(Txt_TargetAngle)
        GroupBox2.Controls.Add(Txt_Target2X)
        GroupBox2.Controls.Add(Label7)
        GroupBox2.Controls.Add(Label6)
        GroupBox2.Controls.Add(Label5)
        GroupBox2.Location = New Point(11, 74)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(499, 135)
        GroupBox2.TabIndex = 2
        GroupBox2.TabStop = False
        GroupBox2.Text = "方向"
        'Rbt_TargetNone
        Rbt_TargetNone.AutoSize = True
        Rbt_TargetNone.Checked = True
        Rbt_TargetNone.Location = New Point(19, 102)
        Rbt_TargetNone.Name = "Rbt_TargetNone"
        Rbt_TargetNone.Size = New Size(46, 19)
        Rbt_TargetNone.TabIndex = 0
        Rbt_TargetNone.TabStop = True
        Rbt_TargetNone.Text = "無し"
        Rbt_TargetNone.UseVisualStyleBackColor = True
        'Rbt_TargetKotei
        Rbt_TargetKotei.AutoSize = True
        Rbt_TargetKotei.Location = New Point(19, 62)
        Rbt_TargetKotei.Name = "Rbt_TargetKotei"
        Rbt_TargetKotei.Size = New Size(73, 19)
        Rbt_TargetKotei.TabIndex = 0
        Rbt_TargetKotei.Text = "角度固定"
        Rbt_TargetKotei.UseVisualStyleBackColor = True
        'Rbt_Target2
        Rbt_Target2.AutoSize = True
        Rbt_Target2.Location = New Point(19, 22)
        Rbt_Target2.Name = "Rbt_Target2"
        Rbt_Target2.Size = New Size(85, 19)
        Rbt_Target2.TabIndex = 0
        Rbt_Target2.Text = "ターゲット[2]"
        Rbt_Target2.UseVisualStyleBackColor = True
        'Txt_onTargetAngle
        Txt_onTargetAngle.Location = New Point(384, 21)
        Txt_onTargetAngle.Name = "Txt_onTargetAngle"
        Txt_onTargetAngle.ReadOnly = True
        Txt_onTargetAngle.Size = New Size(80, 23)
        Txt_onTargetAngle.TabIndex = 1
        Txt_onTargetAngle.TabStop = False
        Txt_onTargetAngle.Text = "0"
        Txt_onTargetAngle.TextAlign = HorizontalAlignment.Right
        'Txt_Target2Y
        Txt_Target2Y.Location = New Point(263, 21)
        Txt_Target2Y.Name = "Txt_Target2Y"
        Txt_Target2Y.Size = New Size(80, 23)
        Txt_Target2Y.TabIndex = 1
        Txt_Target2Y.TabStop = False
        Txt_Target2Y.Text = "0"
        Txt_Target2Y.TextAlign = HorizontalAlignment.Right
        'Label4
        Label4.AutoSize = True
        Label4.Location = New Point(121, 24)
        Label4.Name = "Label4"
        Label4.Size = New Size(15, 15)
        Label4.TabIndex = 0
        Label4.Text = "X"
        'Txt_TargetAngle
        Txt_TargetAngle.Location = New Point(142, 61)
        Txt_TargetAngle.Name = "Txt_TargetAngle"
        Txt_TargetAngle.Size = New Size(80, 23)
        Txt_TargetAngle.TabIndex = 1
        Txt_TargetAngle.TabStop = False
        Txt_TargetAngle.Text = "0"
        Txt_TargetAngle.TextAlign = HorizontalAlignment.Right
        'Txt_Target2X
        Txt_Target2X.Location = New Point(142, 21)
        Txt_Target2X.Name = "Txt_Target2X"
        Txt_Target2X.Size = New Size(80, 23)
        Txt_Target2X.TabIndex = 1
        Txt_Target2X.TabStop = False
        Txt_Target2X.Text = "0"
        Txt_Target2X.TextAlign = HorizontalAlignment.Right
        'Label7
        Label7.AutoSize = True
        Label7.Location = New Point(121, 64)
        Label7.Name = "Label7"
        Label7.Size = New Size(14, 15)
        Label7.TabIndex = 0
        Label7.Text = "θ"
        'Label6
        Label6.AutoSize = True
        Label6.Location = New Point(363, 24)
        Label6.Name = "Label6"
        Label6.Size = New Size(14, 15)
        Label6.TabIndex = 0
        Label6.Text = "θ"
        'Label5
        Label5.AutoSize = True
        Label5.Location = New Point(242, 24)
        Label5.Name = "Label5"
        Label5.Size = New Size(15, 15)
        Label5.TabIndex = 0
        Label5.Text = "Y"
        'Txt_Target1Y
        Txt_Target1Y.Location = New Point(274, 29)
        Txt_Target1Y.Name = "Txt_Target1Y"
        Txt_Target1Y.Size = New Size(80, 23)
        Txt_Target1Y.TabIndex = 1
        Txt_Target1Y.TabStop = False
        Txt_Target1Y.Text = "0"
        Txt_Target1Y.TextAlign = HorizontalAlignment.Right
        'Txt_Target1X
        Txt_Target1X.Location = New Point(153, 29)
        Txt_Target1X.Name = "Txt_Target1X"
        Txt_Target1X.Size = New Size(80, 23)
        Txt_Target1X.TabIndex = 1
        Txt_Target1X.TabStop = False
        Txt_Target1X.Text = "0"
        Txt_Target1X.TextAlign = HorizontalAlignment.Right
        'Label2
        Label2.AutoSize = True
        Label2.Location = New Point(253, 32)
        Label2.Name = "Label2"
        Label2.Size = New Size(15, 15)
        Label2.TabIndex = 0
        Label2.Text = "Y"
        'Label3
        Label3.AutoSize = True
        Label3.Location = New Point(132, 32)
        Label3.Name = "Label3"
        Label3.Size = New Size(15, 15)
        Label3.TabIndex = 0
        Label3.Text = "X"
        'Label1
        Label1.AutoSize = True
        Label1.Location = New Point(16, 32)
        Label1.Name = "Label1"
        Label1.Size = New Size(99, 15)
        Label1.TabIndex = 0
        Label1.Text = "位置　ターゲット[1]"
        'TabPage4
        TabPage4.BackColor = Color.White
        TabPage4.Controls.Add(GroupBox6)
        TabPage4.Controls.Add(GroupBox4)
        TabPage4.ImageIndex = 4
        TabPage4.Location = New Point(4, 34)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New Padding(3)
        TabPage4.Size = New Size(552, 775)
        TabPage4.TabIndex = 1
        TabPage4.Text = "座標系・法線"
        'GroupBox6
        GroupBox6.Controls.Add(Dgv_Hosen)
        GroupBox6.Controls.Add(ToolStrip_Hosen)
        GroupBox6.Controls.Add(Panel2)
        GroupBox6.Dock = DockStyle.Top
        GroupBox6.Location = New Point(3, 148)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New Size(546, 268)
        GroupBox6.TabIndex = 1
        GroupBox6.TabStop = False
        GroupBox6.Text = "法線"
        'Dgv_Hosen
        Dgv_Hosen.AllowUserToAddRows = False
        Dgv_Hosen.AllowUserToDeleteRows = False
        Dgv_Hosen.AllowUserToResizeColumns = False
        Dgv_Hosen.AllowUserToResizeRows = False
        Dgv_Hosen.BackgroundColor = Color.White
        Dgv_Hosen.BorderStyle = BorderStyle.None
        Dgv_Hosen.Dock = DockStyle.Fill
        Dgv_Hosen.GridColor = SystemColors.ActiveCaption
        Dgv_Hosen.Location = New Point(3, 50)
        Dgv_Hosen.Name = "Dgv_Hosen"
        Dgv_Hosen.Size = New Size(540, 178)
        Dgv_Hosen.TabIndex = 4
        Dgv_Hosen.TabStop = False
        'ToolStrip_Hosen
        ToolStrip_Hosen.Font = New Font("Meiryo UI", 9.0F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ToolStrip_Hosen.Items.AddRange(New ToolStripItem() {Btn_DGV_HosenRefresh, Btn_DGV_HosenEdit, Btn_DgvHosenSave, ToolStripSeparator6, Btn_DGV_HosenColor})
        ToolStrip_Hosen.Location = New Point(3, 19)
        ToolStrip_Hosen.Name = "ToolStrip_Hosen"
        ToolStrip_Hosen.Size = New Size(540, 31)
        ToolStrip_Hosen.TabIndex = 5
        ToolStrip_Hosen.Text = "ToolStrip4"
        'Btn_DGV_HosenRefresh
        Btn_DGV_HosenRefresh.Alignment = ToolStripItemAlignment.Right
        Btn_DGV_HosenRefresh.Image = CType(resources.GetObject("Btn_DGV_HosenRefresh.Image"), Image)
        Btn_DGV_HosenRefresh.ImageScaling = ToolStripItemImageScaling.None
        Btn_DGV_HosenRefresh.ImageTransparentColor = Color.Magenta
        Btn_DGV_HosenRefresh.Name = "Btn_DGV_HosenRefresh"
        Btn_DGV_HosenRefresh.Size = New Size(59, 28)
        Btn_DGV_HosenRefresh.Text = "更新"
        Btn_DGV_HosenRefresh.ToolTipText = "表の編集を" & vbCrLf & "更新する"
        'Btn_DGV_HosenEdit
        Btn_DGV_HosenEdit.Alignment = ToolStripItemAlignment.Right
        Btn_DGV_HosenEdit.Image = CType(resources.GetObject("Btn_DGV_HosenEdit.Image"), Image)
        Btn_DGV_HosenEdit.ImageScaling = ToolStripItemImageScaling.None
        Btn_DGV_HosenEdit.ImageTransparentColor = Color.Magenta
        Btn_DGV_HosenEdit.Name = "Btn_DGV_HosenEdit"
        Btn_DGV_HosenEdit.Size = New Size(59, 28)
        Btn_DGV_HosenEdit.Text = "編集"
        Btn_DGV_HosenEdit.ToolTipText = "CSVエディタで" & vbCrLf & "表を編集"
        'Btn_DgvHosenSave
        Btn_DgvHosenSave.Image = CType(resources.GetObject("Btn_DgvHosenSave.Image"), Image)
        Btn_DgvHosenSave.ImageScaling = ToolStripItemImageScaling.None
        Btn_DgvHosenSave.ImageTransparentColor = Color.Magenta
        Btn_DgvHosenSave.Name = "Btn_DgvHosenSave"
        Btn_DgvHosenSave.Size = New Size(59, 28)
        Btn_DgvHosenSave.Text = "保存"
        'ToolStripSeparator6
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New Size(6, 31)
        'Btn_DGV_HosenColor
        Btn_DGV_HosenColor.Image = CType(resources.GetObject("Btn_DGV_HosenColor.Image"), Image)
        Btn_DGV_HosenColor.ImageScaling = ToolStripItemImageScaling.None
        Btn_DGV_HosenColor.ImageTransparentColor = Color.Magenta
        Btn_DGV_HosenColor.Name = "Btn_DGV_HosenColor"
        Btn_DGV_HosenColor.Size = New Size(47, 28)
        Btn_DGV_HosenColor.Text = "色"
        Btn_DGV_HosenColor.ToolTipText = "選択中の行" & vbCrLf & "【色】一括変更"
        'Panel2
        Panel2.Controls.Add(Cmb_HosenNo)
        Panel2.Controls.Add(Lbl_idx)
        Panel2.Controls.Add(Nud_HosenFontSize)
        Panel2.Controls.Add(Label33)
        Panel2.Controls.Add(Label32)
        Panel2.Dock = DockStyle.Bottom
        Panel2.Location = New Point(3, 228)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(540, 37)
        Panel2.TabIndex = 6
        'Cmb_HosenNo
        Cmb_HosenNo.FormattingEnabled = True
        Cmb_HosenNo.Location = New Point(90, 8)
        Cmb_HosenNo.Name = "Cmb_HosenNo"
        Cmb_HosenNo.Size = New Size(50, 23)
        Cmb_HosenNo.TabIndex = 6
        Cmb_HosenNo.TabStop = False
        'Lbl_idx
        Lbl_idx.AutoSize = True
        Lbl_idx.Location = New Point(504, 12)
        Lbl_idx.Name = "Lbl_idx"
        Lbl_idx.Size = New Size(14, 15)
        Lbl_idx.TabIndex = 4
        Lbl_idx.Text = "0"
        Lbl_idx.Visible = False
        'Nud_HosenFontSize
        Nud_HosenFontSize.Location = New Point(234, 8)
        Nud_HosenFontSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Nud_HosenFontSize.Name = "Nud_HosenFontSize"
        Nud_HosenFontSize.Size = New Size(50, 23)
        Nud_HosenFontSize.TabIndex = 5
        Nud_HosenFontSize.TabStop = False
        Nud_HosenFontSize.TextAlign = HorizontalAlignment.Center
        Nud_HosenFontSize.Value = New Decimal(New Integer() {12, 0, 0, 0})
        'Label33
        Label33.AutoSize = True
        Label33.Location = New Point(13, 12)
        Label33.Name = "Label33"
        Label33.Size = New Size(71, 15)
        Label33.TabIndex = 3
        Label33.Text = "使用法線No"
        'Label32
        Label32.AutoSize = True
        Label32.Location = New Point(168, 12)
        Label32.Name = "Label32"
        Label32.Size = New Size(60, 15)
        Label32.TabIndex = 3
        Label32.Text = "文字サイズ"
        'GroupBox4
        GroupBox4.Controls.Add(Btn_LocalOK)
        GroupBox4.Controls.Add(Txt_LocalAngle)
        GroupBox4.Controls.Add(Txt_LocalY)
        GroupBox4.Controls.Add(Txt_LocalX)
        GroupBox4.Controls.Add(Label13)
        GroupBox4.Controls.Add(Label10)
        GroupBox4.Controls.Add(Label12)
        GroupBox4.Controls.Add(Label9)
        GroupBox4.Controls.Add(Label11)
        GroupBox4.Controls.Add(Label8)
        GroupBox4.Dock = DockStyle.Top
        GroupBox4.Location = New Point(3, 3)
        GroupBox4.Margin = New Padding(3, 5, 3, 3)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New Size(546, 145)
        GroupBox4.TabIndex = 0
        GroupBox4.TabStop = False
        GroupBox4.Text = "ローカル座標系"
        'Btn_LocalOK
        Btn_LocalOK.Image = CType(resources.GetObject("Btn_LocalOK.Image"), Image)
        Btn_LocalOK.Location = New Point(281, 101)
        Btn_LocalOK.Name = "Btn_LocalOK"
        Btn_LocalOK.Size = New Size(75, 30)
        Btn_LocalOK.TabIndex = 4
        Btn_LocalOK.TabStop = False
        Btn_LocalOK.Text = "適用"
        Btn_LocalOK.TextAlign = ContentAlignment.MiddleRight
        Btn_LocalOK.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_LocalOK.UseVisualStyleBackColor = True
        'Txt_LocalAngle
        Txt_LocalAngle.Location = New Point(85, 106)
        Txt_LocalAngle.Name = "Txt_LocalAngle"
        Txt_LocalAngle.Size = New Size(100, 23)
        Txt_LocalAngle.TabIndex = 1
        Txt_LocalAngle.TabStop = False
        Txt_LocalAngle.Text = "0"
        Txt_LocalAngle.TextAlign = HorizontalAlignment.Right
        'Txt_LocalY
        Txt_LocalY.Location = New Point(85, 67)
        Txt_LocalY.Name = "Txt_LocalY"
        Txt_LocalY.Size = New Size(100, 23)
        Txt_LocalY.TabIndex = 1
        Txt_LocalY.TabStop = False
        Txt_LocalY.Text = "0"
        Txt_LocalY.TextAlign = HorizontalAlignment.Right
        'Txt_LocalX
        Txt_LocalX.Location = New Point(85, 28)
        Txt_LocalX.Name = "Txt_LocalX"
        Txt_LocalX.Size = New Size(100, 23)
        Txt_LocalX.TabIndex = 1
        Txt_LocalX.TabStop = False
        Txt_LocalX.Text = "0"
        Txt_LocalX.TextAlign = HorizontalAlignment.Right
        'Label13
        Label13.AutoSize = True
        Label13.Location = New Point(191, 109)
        Label13.Name = "Label13"
        Label13.Size = New Size(19, 15)
        Label13.TabIndex = 0
        Label13.Text = "度"
        'Label10
        Label10.AutoSize = True
        Label10.Location = New Point(23, 109)
        Label10.Name = "Label10"
        Label10.Size = New Size(43, 15)
        Label10.TabIndex = 0
        Label10.Text = "回転角"
        'Label12
        Label12.AutoSize = True
        Label12.Location = New Point(191, 70)
        Label12.Name = "Label12"
        Label12.Size = New Size(19, 15)
        Label12.TabIndex = 0
        Label12.Text = "m"
        'Label9
        Label9.AutoSize = True
        Label9.Location = New Point(23, 70)
        Label9.Name = "Label9"
        Label9.Size = New Size(39, 15)
        Label9.TabIndex = 0
        Label9.Text = "原点Y"
        'Label11
        Label11.AutoSize = True
        Label11.Location = New Point(191, 31)
        Label11.Name = "Label11"
        Label11.Size = New Size(19, 15)
        Label11.TabIndex = 0
        Label11.Text = "m"
        'Label8
        Label8.AutoSize = True
        Label8.Location = New Point(23, 31)
        Label8.Name = "Label8"
        Label8.Size = New Size(39, 15)
        Label8.TabIndex = 0
        Label8.Text = "原点X"
        'TabPage5
        TabPage5.BackColor = Color.White
        TabPage5.Controls.Add(Dgv_Point)
        TabPage5.Controls.Add(ToolStrip_Point)
        TabPage5.ImageIndex = 5
        TabPage5.Location = New Point(4, 34)
        TabPage5.Name = "TabPage5"
        TabPage5.Size = New Size(552, 775)
        TabPage5.TabIndex = 2
        TabPage5.Text = "ポイント"
        'Dgv_Point
        Dgv_Point.AllowUserToAddRows = False
        Dgv_Point.AllowUserToDeleteRows = False
        Dgv_Point.AllowUserToResizeColumns = False
        Dgv_Point.AllowUserToResizeRows = False
        Dgv_Point.BackgroundColor = Color.White
        Dgv_Point.BorderStyle = BorderStyle.None
        Dgv_Point.Dock = DockStyle.Fill
        Dgv_Point.GridColor = SystemColors.ActiveCaption
        Dgv_Point.Location = New Point(0, 31)
        Dgv_Point.Name = "Dgv_Point"
        Dgv_Point.Size = New Size(552, 744)
        Dgv_Point.TabIndex = 2
        Dgv_Point.TabStop = False
        'ToolStrip_Point
        ToolStrip_Point.Font = New Font("Meiryo UI", 9.0F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ToolStrip_Point.Items.AddRange(New ToolStripItem() {Btn_DgvPointSave, ToolStripSeparator4, ToolStripLabel1, Cmb_DGV_PointMark, Btn_DGV_PointColor, Btn_DGV_PointRefresh, Btn_DGV_PointEdit})
        ToolStrip_Point.Location = New Point(0, 0)
        ToolStrip_Point.Name = "ToolStrip_Point"
        ToolStrip_Point.Size = New Size(552, 31)
        ToolStrip_Point.TabIndex = 0
        ToolStrip_Point.Text = "ToolStrip2"
        'Btn_DgvPointSave
        Btn_DgvPointSave.Image = CType(resources.GetObject("Btn_DgvPointSave.Image"), Image)
        Btn_DgvPointSave.ImageScaling = ToolStripItemImageScaling.None
        Btn_DgvPointSave.ImageTransparentColor = Color.Magenta
        Btn_DgvPointSave.Name = "Btn_DgvPointSave"
        Btn_DgvPointSave.Size = New Size(59, 28)
        Btn_DgvPointSave.Text = "保存"
        'ToolStripSeparator4
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New Size(6, 31)
        'ToolStripLabel1
        ToolStripLabel1.Image = CType(resources.GetObject("ToolStripLabel1.Image"), Image)
        ToolStripLabel1.ImageScaling = ToolStripItemImageScaling.None
        ToolStripLabel1.Name = "ToolStripLabel1"
        ToolStripLabel1.Size = New Size(55, 28)
        ToolStripLabel1.Text = "記号"
        'Cmb_DGV_PointMark
        Cmb_DGV_PointMark.Items.AddRange(New Object() {"●", "■", "▲", "◆", "×", "＋", "＊"})
        Cmb_DGV_PointMark.Name = "Cmb_DGV_PointMark"
        Cmb_DGV_PointMark.Size = New Size(75, 31)
        Cmb_DGV_PointMark.ToolTipText = "選択中の行" & vbCrLf & "【記号】一括変更" & vbCrLf
        'Btn_DGV_PointColor
        Btn_DGV_PointColor.Image = CType(resources.GetObject("Btn_DGV_PointColor.Image"), Image)
        Btn_DGV_PointColor.ImageScaling = ToolStripItemImageScaling.None
        Btn_DGV_PointColor.ImageTransparentColor = Color.Magenta
        Btn_DGV_PointColor.Name = "Btn_DGV_PointColor"
        Btn_DGV_PointColor.Size = New Size(47, 28)
        Btn_DGV_PointColor.Text = "色"
        Btn_DGV_PointColor.ToolTipText = "選択中の行" & vbCrLf & "【色】一括変更"
        'Btn_DGV_PointRefresh
        Btn_DGV_PointRefresh.Alignment = ToolStripItemAlignment.Right
        Btn_DGV_PointRefresh.Image = CType(resources.GetObject("Btn_DGV_PointRefresh.Image"), Image)
        Btn_DGV_PointRefresh.ImageScaling = ToolStripItemImageScaling.None
        Btn_DGV_PointRefresh.ImageTransparentColor = Color.Magenta
        Btn_DGV_PointRefresh.Name = "Btn_DGV_PointRefresh"
        Btn_DGV_PointRefresh.Size = New Size(59, 28)
        Btn_DGV_PointRefresh.Text = "更新"
        Btn_DGV_PointRefresh.ToolTipText = "表の編集を" & vbCrLf & "更新する"
        'Btn_DGV_PointEdit
        Btn_DGV_PointEdit.Alignment = ToolStripItemAlignment.Right
        Btn_DGV_PointEdit.Image = CType(resources.GetObject("Btn_DGV_PointEdit.Image"), Image)
        Btn_DGV_PointEdit.ImageScaling = ToolStripItemImageScaling.None
        Btn_DGV_PointEdit.ImageTransparentColor = Color.Magenta
        Btn_DGV_PointEdit.Name = "Btn_DGV_PointEdit"
        Btn_DGV_PointEdit.Size = New Size(59, 28)
        Btn_DGV_PointEdit.Text = "編集"
        Btn_DGV_PointEdit.ToolTipText = "CSVエディタで" & vbCrLf & "表を編集"
        'TabPage6
        TabPage6.BackColor = Color.White
        TabPage6.Controls.Add(PictureBox9)
        TabPage6.Controls.Add(PictureBox5)
        TabPage6.Controls.Add(PictureBox8)
        TabPage6.Controls.Add(PictureBox4)
        TabPage6.Controls.Add(PictureBox7)
        TabPage6.Controls.Add(PictureBox6)
        TabPage6.Controls.Add(PictureBox3)
        TabPage6.Controls.Add(PictureBox2)
        TabPage6.Controls.Add(PictureBox1)
        TabPage6.Controls.Add(Txt_DXFLocalXmin)
        TabPage6.Controls.Add(Txt_DXFXmin)
        TabPage6.Controls.Add(Label16)
        TabPage6.Controls.Add(Txt_DXFLocalYmax)
        TabPage6.Controls.Add(Txt_DXFYmax)
        TabPage6.Controls.Add(Label18)
        TabPage6.Controls.Add(Txt_DXFLocalYmin)
        TabPage6.Controls.Add(Txt_DXFYmin)
        TabPage6.Controls.Add(Label17)
        TabPage6.Controls.Add(Txt_DXFLocalXmax)
        TabPage6.Controls.Add(Txt_DXFXmax)
        TabPage6.Controls.Add(Label15)
        TabPage6.Controls.Add(Btn_DxfFileRead)
        TabPage6.Controls.Add(Btn_DxfFileDir)
        TabPage6.Controls.Add(Label14)
        TabPage6.Controls.Add(Txt_DXF)
        TabPage6.ImageIndex = 6
        TabPage6.Location = New Point(4, 34)
        TabPage6.Name = "TabPage6"
        TabPage6.Size = New Size(552, 775)
        TabPage6.TabIndex = 3
        TabPage6.Text = "DXF"
        'PictureBox9
        PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), Image)
        PictureBox9.Location = New Point(15, 396)
        PictureBox9.Name = "PictureBox9"
        PictureBox9.Size = New Size(23, 23)
        PictureBox9.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox9.TabIndex = 7
        PictureBox9.TabStop = False
        'PictureBox5
        PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), Image)
        PictureBox5.Location = New Point(15, 367)
        PictureBox5.Name = "PictureBox5"
    End Sub

End Class
End Namespace
