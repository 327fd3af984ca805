Namespace TsApp
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは、Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeDeviceTab()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Form1))
        PictureBox5.Size = New Size(23, 23)
        PictureBox5.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox5.TabIndex = 7
        PictureBox5.TabStop = False
        PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), Image)
        PictureBox8.Location = New Point(15, 240)
        PictureBox8.Name = "PictureBox8"
        PictureBox8.Size = New Size(23, 23)
        PictureBox8.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox8.TabIndex = 7
        PictureBox8.TabStop = False
        PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), Image)
        PictureBox4.Location = New Point(15, 211)
        PictureBox4.Name = "PictureBox4"
        PictureBox4.Size = New Size(23, 23)
        PictureBox4.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox4.TabIndex = 7
        PictureBox4.TabStop = False
        PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), Image)
        PictureBox7.Location = New Point(337, 182)
        PictureBox7.Name = "PictureBox7"
        PictureBox7.Size = New Size(23, 23)
        PictureBox7.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox7.TabIndex = 7
        PictureBox7.TabStop = False
        PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), Image)
        PictureBox6.Location = New Point(119, 181)
        PictureBox6.Name = "PictureBox6"
        PictureBox6.Size = New Size(23, 23)
        PictureBox6.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox6.TabIndex = 7
        PictureBox6.TabStop = False
        PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), Image)
        PictureBox3.Location = New Point(337, 153)
        PictureBox3.Name = "PictureBox3"
        PictureBox3.Size = New Size(23, 23)
        PictureBox3.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox3.TabIndex = 7
        PictureBox3.TabStop = False
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), Image)
        PictureBox2.Location = New Point(119, 152)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New Size(23, 23)
        PictureBox2.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox2.TabIndex = 7
        PictureBox2.TabStop = False
        PictureBox1.BackColor = Color.Azure
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        PictureBox1.Location = New Point(119, 211)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(313, 208)
        PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox1.TabIndex = 6
        PictureBox1.TabStop = False
        Txt_DXFLocalXmin.Location = New Point(44, 396)
        Txt_DXFLocalXmin.Name = "Txt_DXFLocalXmin"
        Txt_DXFLocalXmin.ReadOnly = True
        Txt_DXFLocalXmin.Size = New Size(66, 23)
        Txt_DXFLocalXmin.TabIndex = 5
        Txt_DXFLocalXmin.TabStop = False
        Txt_DXFLocalXmin.Text = "0"
        Txt_DXFLocalXmin.TextAlign = HorizontalAlignment.Right
        Txt_DXFXmin.Location = New Point(44, 367)
        Txt_DXFXmin.Name = "Txt_DXFXmin"
        Txt_DXFXmin.ReadOnly = True
        Txt_DXFXmin.Size = New Size(66, 23)
        Txt_DXFXmin.TabIndex = 5
        Txt_DXFXmin.TabStop = False
        Txt_DXFXmin.Text = "0"
        Txt_DXFXmin.TextAlign = HorizontalAlignment.Right
        Label16.AutoSize = True
        Label16.Location = New Point(15, 349)
        Label16.Name = "Label16"
        Label16.Size = New Size(37, 15)
        Label16.TabIndex = 4
        Label16.Text = "Xmin"
        Txt_DXFLocalYmax.Location = New Point(366, 181)
        Txt_DXFLocalYmax.Name = "Txt_DXFLocalYmax"
        Txt_DXFLocalYmax.ReadOnly = True
        Txt_DXFLocalYmax.Size = New Size(66, 23)
        Txt_DXFLocalYmax.TabIndex = 5
        Txt_DXFLocalYmax.TabStop = False
        Txt_DXFLocalYmax.Text = "0"
        Txt_DXFLocalYmax.TextAlign = HorizontalAlignment.Right
        Txt_DXFYmax.Location = New Point(366, 152)
        Txt_DXFYmax.Name = "Txt_DXFYmax"
        Txt_DXFYmax.ReadOnly = True
        Txt_DXFYmax.Size = New Size(66, 23)
        Txt_DXFYmax.TabIndex = 5
        Txt_DXFYmax.TabStop = False
        Txt_DXFYmax.Text = "0"
        Txt_DXFYmax.TextAlign = HorizontalAlignment.Right
        Label18.AutoSize = True
        Label18.Location = New Point(337, 134)
        Label18.Name = "Label18"
        Label18.Size = New Size(40, 15)
        Label18.TabIndex = 4
        Label18.Text = "Ymax"
        Txt_DXFLocalYmin.Location = New Point(148, 181)
        Txt_DXFLocalYmin.Name = "Txt_DXFLocalYmin"
        Txt_DXFLocalYmin.ReadOnly = True
        Txt_DXFLocalYmin.Size = New Size(66, 23)
        Txt_DXFLocalYmin.TabIndex = 5
        Txt_DXFLocalYmin.TabStop = False
        Txt_DXFLocalYmin.Text = "0"
        Txt_DXFLocalYmin.TextAlign = HorizontalAlignment.Right
        Txt_DXFYmin.Location = New Point(148, 152)
        Txt_DXFYmin.Name = "Txt_DXFYmin"
        Txt_DXFYmin.ReadOnly = True
        Txt_DXFYmin.Size = New Size(66, 23)
        Txt_DXFYmin.TabIndex = 5
        Txt_DXFYmin.TabStop = False
        Txt_DXFYmin.Text = "0"
        Txt_DXFYmin.TextAlign = HorizontalAlignment.Right
        Label17.AutoSize = True
        Label17.Location = New Point(119, 134)
        Label17.Name = "Label17"
        Label17.Size = New Size(36, 15)
        Label17.TabIndex = 4
        Label17.Text = "Ymin"
        Txt_DXFLocalXmax.Location = New Point(44, 240)
        Txt_DXFLocalXmax.Name = "Txt_DXFLocalXmax"
        Txt_DXFLocalXmax.ReadOnly = True
        Txt_DXFLocalXmax.Size = New Size(66, 23)
        Txt_DXFLocalXmax.TabIndex = 5
        Txt_DXFLocalXmax.TabStop = False
        Txt_DXFLocalXmax.Text = "0"
        Txt_DXFLocalXmax.TextAlign = HorizontalAlignment.Right
        Txt_DXFXmax.Location = New Point(44, 211)
        Txt_DXFXmax.Name = "Txt_DXFXmax"
        Txt_DXFXmax.ReadOnly = True
        Txt_DXFXmax.Size = New Size(66, 23)
        Txt_DXFXmax.TabIndex = 5
        Txt_DXFXmax.TabStop = False
        Txt_DXFXmax.Text = "0"
        Txt_DXFXmax.TextAlign = HorizontalAlignment.Right
        Label15.AutoSize = True
        Label15.Location = New Point(15, 193)
        Label15.Name = "Label15"
        Label15.Size = New Size(41, 15)
        Label15.TabIndex = 4
        Label15.Text = "Xmax"
        Btn_DxfFileRead.Image = CType(resources.GetObject("Btn_DxfFileRead.Image"), Image)
        Btn_DxfFileRead.Location = New Point(438, 75)
        Btn_DxfFileRead.Name = "Btn_DxfFileRead"
        Btn_DxfFileRead.Size = New Size(75, 30)
        Btn_DxfFileRead.TabIndex = 3
        Btn_DxfFileRead.TabStop = False
        Btn_DxfFileRead.Text = "読込"
        Btn_DxfFileRead.TextAlign = ContentAlignment.MiddleRight
        Btn_DxfFileRead.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_DxfFileRead.UseVisualStyleBackColor = True
        Btn_DxfFileDir.Image = CType(resources.GetObject("Btn_DxfFileDir.Image"), Image)
        Btn_DxfFileDir.Location = New Point(438, 39)
        Btn_DxfFileDir.Name = "Btn_DxfFileDir"
        Btn_DxfFileDir.Size = New Size(75, 30)
        Btn_DxfFileDir.TabIndex = 3
        Btn_DxfFileDir.TabStop = False
        Btn_DxfFileDir.Text = "参照"
        Btn_DxfFileDir.TextAlign = ContentAlignment.MiddleRight
        Btn_DxfFileDir.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_DxfFileDir.UseVisualStyleBackColor = True
        Label14.AutoSize = True
        Label14.Location = New Point(11, 18)
        Label14.Name = "Label14"
        Label14.Size = New Size(99, 15)
        Label14.TabIndex = 2
        Label14.Text = "DXFファイルの場所"
        Txt_DXF.Location = New Point(11, 39)
        Txt_DXF.Multiline = True
        Txt_DXF.Name = "Txt_DXF"
        Txt_DXF.ReadOnly = True
        Txt_DXF.Size = New Size(421, 66)
        Txt_DXF.TabIndex = 1
        Txt_DXF.TabStop = False
        '
        'Tab3_Device
        '
        Tab3_Device.BackColor = Color.White
        Tab3_Device.Controls.Add(Panel1)
        Tab3_Device.ImageIndex = 2
        Tab3_Device.Location = New Point(4, 34)
        Tab3_Device.Name = "Tab3_Device"
        Tab3_Device.Size = New Size(1535, 819)
        Tab3_Device.TabIndex = 2
        Tab3_Device.Text = "Device"
        '
        'Panel1
        '
        Panel1.AutoScroll = True
        Panel1.Controls.Add(Chk_UsePato)
        Panel1.Controls.Add(GroupBox_Pato)
        Panel1.Controls.Add(GroupBox_Ts2)
        Panel1.Controls.Add(GroupBox5)
        Panel1.Controls.Add(Chk_UseTS2)
        Panel1.Controls.Add(GroupBox10)
        Panel1.Controls.Add(GroupBox8)
        Panel1.Dock = DockStyle.Fill
        Panel1.Location = New Point(0, 0)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(1535, 819)
        Panel1.TabIndex = 2
        '
        'Chk_UsePato
        '
        Chk_UsePato.AutoSize = True
        Chk_UsePato.Location = New Point(826, 11)
        Chk_UsePato.Name = "Chk_UsePato"
        Chk_UsePato.Size = New Size(101, 19)
        Chk_UsePato.TabIndex = 1
        Chk_UsePato.TabStop = False
        Chk_UsePato.Text = "Use PATLITE"
        Chk_UsePato.UseVisualStyleBackColor = True
        '
        'GroupBox_Pato
        '
        GroupBox_Pato.Controls.Add(GroupBox9)
        GroupBox_Pato.Controls.Add(Btn_Unconnect3)
        GroupBox_Pato.Controls.Add(Btn_Connect3)
        GroupBox_Pato.Controls.Add(Txt_PatoNG)
        GroupBox_Pato.Controls.Add(Txt_PatoOFF)
        GroupBox_Pato.Controls.Add(Txt_PatoOK)
        GroupBox_Pato.Controls.Add(Cmb_BaudRate3)
        GroupBox_Pato.Controls.Add(Label26)
        GroupBox_Pato.Controls.Add(Label25)
        GroupBox_Pato.Controls.Add(Label23)
        GroupBox_Pato.Controls.Add(Cmb_PortName3)
        GroupBox_Pato.Controls.Add(Label24)
        GroupBox_Pato.Enabled = False
        GroupBox_Pato.Location = New Point(820, 38)
        GroupBox_Pato.Name = "GroupBox_Pato"
        GroupBox_Pato.Size = New Size(400, 367)
        GroupBox_Pato.TabIndex = 0
        GroupBox_Pato.TabStop = False
        GroupBox_Pato.Text = "通信設定 PATLITE"
        '
        'GroupBox9
        '
        GroupBox9.Controls.Add(Btn_PatoNGCommand)
        GroupBox9.Controls.Add(Btn_PatoOKCommand)
        GroupBox9.Controls.Add(Btn_PatoTest)
        GroupBox9.Controls.Add(Txt_PatoCommand)
        GroupBox9.Controls.Add(Clb_PatoCommand)
        GroupBox9.Location = New Point(15, 162)
        GroupBox9.Name = "GroupBox9"
        GroupBox9.Size = New Size(289, 195)
        GroupBox9.TabIndex = 3
        GroupBox9.TabStop = False
        GroupBox9.Text = "PATLITEコマンド作成"
        '
        'Btn_PatoNGCommand
        '
        Btn_PatoNGCommand.Image = CType(resources.GetObject("Btn_PatoNGCommand.Image"), Image)
        Btn_PatoNGCommand.Location = New Point(181, 153)
        Btn_PatoNGCommand.Name = "Btn_PatoNGCommand"
        Btn_PatoNGCommand.Size = New Size(93, 30)
        Btn_PatoNGCommand.TabIndex = 4
        Btn_PatoNGCommand.TabStop = False
        Btn_PatoNGCommand.Text = "NGに適用"
        Btn_PatoNGCommand.TextAlign = ContentAlignment.MiddleRight
        Btn_PatoNGCommand.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_PatoNGCommand.UseVisualStyleBackColor = True
        '
        'Btn_PatoOKCommand
        '
        Btn_PatoOKCommand.Image = CType(resources.GetObject("Btn_PatoOKCommand.Image"), Image)
        Btn_PatoOKCommand.Location = New Point(181, 117)
        Btn_PatoOKCommand.Name = "Btn_PatoOKCommand"
        Btn_PatoOKCommand.Size = New Size(93, 30)
        Btn_PatoOKCommand.TabIndex = 4
        Btn_PatoOKCommand.TabStop = False
        Btn_PatoOKCommand.Text = "OKに適用"
        Btn_PatoOKCommand.TextAlign = ContentAlignment.MiddleRight
        Btn_PatoOKCommand.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_PatoOKCommand.UseVisualStyleBackColor = True
        '
        'Btn_PatoTest
        '
        Btn_PatoTest.Image = CType(resources.GetObject("Btn_PatoTest.Image"), Image)
        Btn_PatoTest.Location = New Point(181, 81)
        Btn_PatoTest.Name = "Btn_PatoTest"
        Btn_PatoTest.Size = New Size(93, 30)
        Btn_PatoTest.TabIndex = 4
        Btn_PatoTest.TabStop = False
        Btn_PatoTest.Text = "Test"
        Btn_PatoTest.TextAlign = ContentAlignment.MiddleRight
        Btn_PatoTest.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_PatoTest.UseVisualStyleBackColor = True
        '
        'Txt_PatoCommand
        '
        Txt_PatoCommand.Location = New Point(149, 22)
        Txt_PatoCommand.Name = "Txt_PatoCommand"
        Txt_PatoCommand.Size = New Size(125, 23)
        Txt_PatoCommand.TabIndex = 1
        Txt_PatoCommand.TabStop = False
        '
        'Clb_PatoCommand
        '
        Clb_PatoCommand.BorderStyle = BorderStyle.None
        Clb_PatoCommand.CheckOnClick = True
        Clb_PatoCommand.FormattingEnabled = True
        Clb_PatoCommand.Items.AddRange(New Object() {"OFF", "赤：点灯", "黃：点灯", "緑：点灯", "アラーム：ピピピピ", "アラーム：ピーピー", "赤：点滅", "黄：点滅", "緑：点滅"})
        Clb_PatoCommand.Location = New Point(15, 22)
        Clb_PatoCommand.Name = "Clb_PatoCommand"
        Clb_PatoCommand.Size = New Size(125, 162)
        Clb_PatoCommand.TabIndex = 0
        '
        'Btn_Unconnect3
        '
        Btn_Unconnect3.Image = CType(resources.GetObject("Btn_Unconnect3.Image"), Image)
        Btn_Unconnect3.Location = New Point(328, 25)
        Btn_Unconnect3.Name = "Btn_Unconnect3"
        Btn_Unconnect3.Size = New Size(61, 52)
        Btn_Unconnect3.TabIndex = 2
        Btn_Unconnect3.TabStop = False
        Btn_Unconnect3.Text = "Close"
        Btn_Unconnect3.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Unconnect3.UseVisualStyleBackColor = True
        '
        'Btn_Connect3
        '
        Btn_Connect3.Image = CType(resources.GetObject("Btn_Connect3.Image"), Image)
        Btn_Connect3.Location = New Point(261, 25)
        Btn_Connect3.Name = "Btn_Connect3"
        Btn_Connect3.Size = New Size(61, 52)
        Btn_Connect3.TabIndex = 2
        Btn_Connect3.TabStop = False
        Btn_Connect3.Text = "Open"
        Btn_Connect3.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Connect3.UseVisualStyleBackColor = True
        '
        'Txt_PatoNG
        '
        Txt_PatoNG.Location = New Point(85, 127)
        Txt_PatoNG.Name = "Txt_PatoNG"
        Txt_PatoNG.ReadOnly = True
        Txt_PatoNG.Size = New Size(121, 23)
        Txt_PatoNG.TabIndex = 1
        Txt_PatoNG.TabStop = False
        '
        'Txt_PatoOFF
        '
        Txt_PatoOFF.Location = New Point(217, 98)
        Txt_PatoOFF.Name = "Txt_PatoOFF"
        Txt_PatoOFF.Size = New Size(121, 23)
        Txt_PatoOFF.TabIndex = 1
        Txt_PatoOFF.TabStop = False
        Txt_PatoOFF.Text = "@??0??!"
        Txt_PatoOFF.Visible = False
        '
        'Txt_PatoOK
        '
        Txt_PatoOK.Location = New Point(85, 98)
        Txt_PatoOK.Name = "Txt_PatoOK"
        Txt_PatoOK.ReadOnly = True
        Txt_PatoOK.Size = New Size(121, 23)
        Txt_PatoOK.TabIndex = 1
        Txt_PatoOK.TabStop = False
        '
        'Cmb_BaudRate3
        '
        Cmb_BaudRate3.FormattingEnabled = True
        Cmb_BaudRate3.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600"})
        Cmb_BaudRate3.Location = New Point(85, 54)
        Cmb_BaudRate3.Name = "Cmb_BaudRate3"
        Cmb_BaudRate3.Size = New Size(121, 23)
        Cmb_BaudRate3.TabIndex = 1
        Cmb_BaudRate3.TabStop = False
        '
        'Label26
        '
        Label26.AutoSize = True
        Label26.Location = New Point(15, 130)
        Label26.Name = "Label26"
        Label26.Size = New Size(59, 15)
        Label26.TabIndex = 0
        Label26.Text = "NGコマンド"
        '
        'Label25
        '
        Label25.AutoSize = True
        Label25.Location = New Point(15, 101)
        Label25.Name = "Label25"
        Label25.Size = New Size(58, 15)
        Label25.TabIndex = 0
        Label25.Text = "OKコマンド"
        '
        'Label23
        '
        Label23.AutoSize = True
        Label23.Location = New Point(16, 57)
        Label23.Name = "Label23"
        Label23.Size = New Size(63, 15)
        Label23.TabIndex = 0
        Label23.Text = "BaudRate"
        '
        'Cmb_PortName3
        '
        Cmb_PortName3.FormattingEnabled = True
        Cmb_PortName3.Location = New Point(85, 25)
        Cmb_PortName3.Name = "Cmb_PortName3"
        Cmb_PortName3.Size = New Size(121, 23)
        Cmb_PortName3.TabIndex = 1
        Cmb_PortName3.TabStop = False
        '
        'Label24
        '
        Label24.AutoSize = True
        Label24.Location = New Point(16, 28)
        Label24.Name = "Label24"
        Label24.Size = New Size(62, 15)
        Label24.TabIndex = 0
        Label24.Text = "COM Port"
        '
        'GroupBox_Ts2
        '
        GroupBox_Ts2.Controls.Add(Btn_Unconnect2)
        GroupBox_Ts2.Controls.Add(Txt_LogTS2)
        GroupBox_Ts2.Controls.Add(Btn_Connect2)
        GroupBox_Ts2.Controls.Add(Cmb_BaudRate2)
        GroupBox_Ts2.Controls.Add(Label21)
        GroupBox_Ts2.Controls.Add(Cmb_PortName2)
        GroupBox_Ts2.Controls.Add(Label22)
        GroupBox_Ts2.Enabled = False
        GroupBox_Ts2.Location = New Point(414, 38)
        GroupBox_Ts2.Name = "GroupBox_Ts2"
        GroupBox_Ts2.Size = New Size(400, 549)
        GroupBox_Ts2.TabIndex = 0
        GroupBox_Ts2.TabStop = False
        GroupBox_Ts2.Text = "通信設定 Ts2"
        '
        'Btn_Unconnect2
        '
        Btn_Unconnect2.Image = CType(resources.GetObject("Btn_Unconnect2.Image"), Image)
        Btn_Unconnect2.Location = New Point(328, 25)
        Btn_Unconnect2.Name = "Btn_Unconnect2"
        Btn_Unconnect2.Size = New Size(61, 52)
        Btn_Unconnect2.TabIndex = 2
        Btn_Unconnect2.TabStop = False
        Btn_Unconnect2.Text = "Close"
        Btn_Unconnect2.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Unconnect2.UseVisualStyleBackColor = True
        '
        'Txt_LogTS2
        '
        Txt_LogTS2.BackColor = SystemColors.Menu
        Txt_LogTS2.BorderStyle = BorderStyle.None
        Txt_LogTS2.Location = New Point(16, 98)
        Txt_LogTS2.Name = "Txt_LogTS2"
        Txt_LogTS2.ReadOnly = True
        Txt_LogTS2.Size = New Size(373, 396)
        Txt_LogTS2.TabIndex = 2
        Txt_LogTS2.Text = ""
        '
        'Btn_Connect2
        '
        Btn_Connect2.Image = CType(resources.GetObject("Btn_Connect2.Image"), Image)
        Btn_Connect2.Location = New Point(261, 25)
        Btn_Connect2.Name = "Btn_Connect2"
        Btn_Connect2.Size = New Size(61, 52)
        Btn_Connect2.TabIndex = 2
        Btn_Connect2.TabStop = False
        Btn_Connect2.Text = "Open"
        Btn_Connect2.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Connect2.UseVisualStyleBackColor = True
        '
        'Cmb_BaudRate2
        '
        Cmb_BaudRate2.FormattingEnabled = True
        Cmb_BaudRate2.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600"})
        Cmb_BaudRate2.Location = New Point(85, 54)
        Cmb_BaudRate2.Name = "Cmb_BaudRate2"
        Cmb_BaudRate2.Size = New Size(121, 23)
        Cmb_BaudRate2.TabIndex = 1
        Cmb_BaudRate2.TabStop = False
        '
        'Label21
        '
        Label21.AutoSize = True
        Label21.Location = New Point(16, 57)
        Label21.Name = "Label21"
        Label21.Size = New Size(63, 15)
        Label21.TabIndex = 0
        Label21.Text = "BaudRate"
        '
        'Cmb_PortName2
        '
        Cmb_PortName2.FormattingEnabled = True
        Cmb_PortName2.Location = New Point(85, 25)
        Cmb_PortName2.Name = "Cmb_PortName2"
        Cmb_PortName2.Size = New Size(121, 23)
        Cmb_PortName2.TabIndex = 1
        Cmb_PortName2.TabStop = False
        '
        'Label22
        '
        Label22.AutoSize = True
        Label22.Location = New Point(16, 28)
        Label22.Name = "Label22"
        Label22.Size = New Size(62, 15)
        Label22.TabIndex = 0
        Label22.Text = "COM Port"
        '
        'GroupBox5
        '
        GroupBox5.Controls.Add(Rbt_Timer)
        GroupBox5.Controls.Add(Rbt_DataReceive)
        GroupBox5.Controls.Add(Btn_Unconnect1)
        GroupBox5.Controls.Add(Txt_LogTS1)
        GroupBox5.Controls.Add(Btn_Connect1)
        GroupBox5.Controls.Add(Cmb_BaudRate)
        GroupBox5.Controls.Add(Label20)
        GroupBox5.Controls.Add(Cmb_PortName)
        GroupBox5.Controls.Add(Label19)
        GroupBox5.Location = New Point(8, 38)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New Size(400, 549)
        GroupBox5.TabIndex = 0
        GroupBox5.TabStop = False
        GroupBox5.Text = "通信設定 Ts1"
        '
        'Btn_Unconnect1
        '
        Btn_Unconnect1.Image = CType(resources.GetObject("Btn_Unconnect1.Image"), Image)
        Btn_Unconnect1.Location = New Point(328, 25)
        Btn_Unconnect1.Name = "Btn_Unconnect1"
        Btn_Unconnect1.Size = New Size(61, 52)
        Btn_Unconnect1.TabIndex = 2
        Btn_Unconnect1.TabStop = False
        Btn_Unconnect1.Text = "Close"
        Btn_Unconnect1.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Unconnect1.UseVisualStyleBackColor = True
        '
        'Txt_LogTS1
        '
        Txt_LogTS1.BackColor = SystemColors.Menu
        Txt_LogTS1.BorderStyle = BorderStyle.None
        Txt_LogTS1.Location = New Point(16, 98)
        Txt_LogTS1.Name = "Txt_LogTS1"
        Txt_LogTS1.ReadOnly = True
        Txt_LogTS1.Size = New Size(373, 396)
        Txt_LogTS1.TabIndex = 2
        Txt_LogTS1.Text = ""
        '
        'Btn_Connect1
        '
        Btn_Connect1.Image = CType(resources.GetObject("Btn_Connect1.Image"), Image)
        Btn_Connect1.Location = New Point(261, 25)
        Btn_Connect1.Name = "Btn_Connect1"
        Btn_Connect1.Size = New Size(61, 52)
        Btn_Connect1.TabIndex = 2
        Btn_Connect1.TabStop = False
        Btn_Connect1.Text = "Open"
        Btn_Connect1.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Connect1.UseVisualStyleBackColor = True
        '
        'Cmb_BaudRate
        '
        Cmb_BaudRate.FormattingEnabled = True
        Cmb_BaudRate.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600"})
        Cmb_BaudRate.Location = New Point(85, 54)
        Cmb_BaudRate.Name = "Cmb_BaudRate"
        Cmb_BaudRate.Size = New Size(121, 23)
        Cmb_BaudRate.TabIndex = 1
        Cmb_BaudRate.TabStop = False
        '
        'Label20
        '
        Label20.AutoSize = True
        Label20.Location = New Point(16, 57)
        Label20.Name = "Label20"
        Label20.Size = New Size(63, 15)
        Label20.TabIndex = 0
        Label20.Text = "BaudRate"
        '
        'Cmb_PortName
        '
        Cmb_PortName.FormattingEnabled = True
        Cmb_PortName.Location = New Point(85, 25)
        Cmb_PortName.Name = "Cmb_PortName"
        Cmb_PortName.Size = New Size(121, 23)
        Cmb_PortName.TabIndex = 1
        Cmb_PortName.TabStop = False
        '
        'Label19
        '
        Label19.AutoSize = True
        Label19.Location = New Point(16, 28)
        Label19.Name = "Label19"
        Label19.Size = New Size(62, 15)
        Label19.TabIndex = 0
        Label19.Text = "COM Port"
        '
        'Chk_UseTS2
        '
        Chk_UseTS2.AutoSize = True
        Chk_UseTS2.Location = New Point(420, 11)
        Chk_UseTS2.Name = "Chk_UseTS2"
        Chk_UseTS2.Size = New Size(72, 19)
        Chk_UseTS2.TabIndex = 1
        Chk_UseTS2.TabStop = False
        Chk_UseTS2.Text = "Use Ts2"
        Chk_UseTS2.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        GroupBox10.Controls.Add(Label27)
        GroupBox10.Controls.Add(Btn_SoundPlay)
        GroupBox10.Controls.Add(Btn_SoundStop)
        GroupBox10.Controls.Add(Btn_SoundDir)
        GroupBox10.Controls.Add(Btn_SoundDefault)
        GroupBox10.Controls.Add(Txt_SoundDir)
        GroupBox10.Location = New Point(820, 411)
        GroupBox10.Name = "GroupBox10"
        GroupBox10.Size = New Size(400, 135)
        GroupBox10.TabIndex = 0
        GroupBox10.TabStop = False
        GroupBox10.Text = "PC警報音"
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Location = New Point(11, 25)
        Label27.Name = "Label27"
        Label27.Size = New Size(99, 15)
        Label27.TabIndex = 5
        Label27.Text = "音声ファイルの場所"
        '
        'Btn_SoundPlay
        '
        Btn_SoundPlay.Image = CType(resources.GetObject("Btn_SoundPlay.Image"), Image)
        Btn_SoundPlay.Location = New Point(353, 54)
        Btn_SoundPlay.Name = "Btn_SoundPlay"
        Btn_SoundPlay.Size = New Size(36, 31)
        Btn_SoundPlay.TabIndex = 7
        Btn_SoundPlay.TabStop = False
        Btn_SoundPlay.UseVisualStyleBackColor = True
        '
        'Btn_SoundStop
        '
        Btn_SoundStop.Image = CType(resources.GetObject("Btn_SoundStop.Image"), Image)
        Btn_SoundStop.Location = New Point(353, 90)
        Btn_SoundStop.Name = "Btn_SoundStop"
        Btn_SoundStop.Size = New Size(36, 31)
        Btn_SoundStop.TabIndex = 7
        Btn_SoundStop.TabStop = False
        Btn_SoundStop.UseVisualStyleBackColor = True
        '
        'Btn_SoundDir
        '
        Btn_SoundDir.Image = CType(resources.GetObject("Btn_SoundDir.Image"), Image)
        Btn_SoundDir.ImageAlign = ContentAlignment.MiddleRight
        Btn_SoundDir.Location = New Point(116, 17)
        Btn_SoundDir.Name = "Btn_SoundDir"
        Btn_SoundDir.Size = New Size(75, 30)
        Btn_SoundDir.TabIndex = 7
        Btn_SoundDir.TabStop = False
        Btn_SoundDir.Text = "参照"
        Btn_SoundDir.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_SoundDir.UseVisualStyleBackColor = True
        '
        'Btn_SoundDefault
        '
        Btn_SoundDefault.Image = CType(resources.GetObject("Btn_SoundDefault.Image"), Image)
        Btn_SoundDefault.Location = New Point(197, 17)
        Btn_SoundDefault.Name = "Btn_SoundDefault"
        Btn_SoundDefault.Size = New Size(75, 30)
        Btn_SoundDefault.TabIndex = 7
        Btn_SoundDefault.TabStop = False
        Btn_SoundDefault.Text = "Default"
        Btn_SoundDefault.TextAlign = ContentAlignment.MiddleRight
        Btn_SoundDefault.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_SoundDefault.UseVisualStyleBackColor = True
        '
        'Txt_SoundDir
        '
        Txt_SoundDir.Location = New Point(9, 54)
        Txt_SoundDir.Multiline = True
        Txt_SoundDir.Name = "Txt_SoundDir"
        Txt_SoundDir.ReadOnly = True
        Txt_SoundDir.Size = New Size(336, 67)
        Txt_SoundDir.TabIndex = 4
        Txt_SoundDir.TabStop = False
        '
        'GroupBox8
        '
        GroupBox8.Controls.Add(Btn_AppTitle)
        GroupBox8.Controls.Add(Label28)
        GroupBox8.Controls.Add(Txt_AppTitle)
        GroupBox8.Location = New Point(8, 593)
        GroupBox8.Name = "GroupBox8"
        GroupBox8.Size = New Size(806, 121)
        GroupBox8.TabIndex = 0
        GroupBox8.TabStop = False
        GroupBox8.Text = "その他"
        '
        'Btn_AppTitle
        '
        Btn_AppTitle.Image = CType(resources.GetObject("Btn_AppTitle.Image"), Image)
        Btn_AppTitle.Location = New Point(720, 21)
        Btn_AppTitle.Name = "Btn_AppTitle"
        Btn_AppTitle.Size = New Size(75, 30)
        Btn_AppTitle.TabIndex = 5
        Btn_AppTitle.TabStop = False
        Btn_AppTitle.Text = "適用"
        Btn_AppTitle.TextAlign = ContentAlignment.MiddleRight
        Btn_AppTitle.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_AppTitle.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Location = New Point(16, 29)
        Label28.Name = "Label28"
        Label28.Size = New Size(59, 15)
        Label28.TabIndex = 0
        Label28.Text = "App Title"
        '
        'Txt_AppTitle
        '
        Txt_AppTitle.Location = New Point(81, 26)
        Txt_AppTitle.Name = "Txt_AppTitle"
        Txt_AppTitle.Size = New Size(633, 23)
        Txt_AppTitle.TabIndex = 1
        Txt_AppTitle.TabStop = False
        '
        'Btn_PnlDefault
        '
        Btn_PnlDefault.Image = CType(resources.GetObject("Btn_PnlDefault.Image"), Image)
        Btn_PnlDefault.ImageAlign = ContentAlignment.MiddleRight
        Btn_PnlDefault.Location = New Point(10, 22)
        Btn_PnlDefault.Name = "Btn_PnlDefault"
        Btn_PnlDefault.Size = New Size(119, 40)
        Btn_PnlDefault.TabIndex = 3
        Btn_PnlDefault.TabStop = False
        Btn_PnlDefault.Text = "観測パネルを" & vbCrLf & "定位置に戻す"
        Btn_PnlDefault.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_PnlDefault.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        GroupBox12.Controls.Add(Nud_DXFtxtFontSize)
        GroupBox12.Controls.Add(Chk_DXF)
        GroupBox12.Controls.Add(Label30)
        GroupBox12.Controls.Add(Chk_DXFText)
        GroupBox12.Location = New Point(12, 192)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New Size(163, 111)
        GroupBox12.TabIndex = 2
        GroupBox12.TabStop = False
        GroupBox12.Text = "DXF"
        '
        'Nud_DXFtxtFontSize
        '
        Nud_DXFtxtFontSize.Location = New Point(96, 78)
        Nud_DXFtxtFontSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Nud_DXFtxtFontSize.Name = "Nud_DXFtxtFontSize"
        Nud_DXFtxtFontSize.Size = New Size(49, 23)
        Nud_DXFtxtFontSize.TabIndex = 5
        Nud_DXFtxtFontSize.TabStop = False
        Nud_DXFtxtFontSize.TextAlign = HorizontalAlignment.Center
        Nud_DXFtxtFontSize.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'Chk_DXF
        '
        Chk_DXF.AutoSize = True
        Chk_DXF.Location = New Point(14, 22)
        Chk_DXF.Name = "Chk_DXF"
        Chk_DXF.Size = New Size(50, 19)
        Chk_DXF.TabIndex = 4
        Chk_DXF.TabStop = False
        Chk_DXF.Text = "DXF"
        Chk_DXF.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Label30.AutoSize = True
        Label30.Location = New Point(30, 73)
        Label30.Name = "Label30"
        Label30.Size = New Size(60, 30)
        Label30.TabIndex = 3
        Label30.Text = "DXF" & vbCrLf & "文字サイズ"
        '
        'Chk_DXFText
        '
        Chk_DXFText.AutoSize = True
        Chk_DXFText.Location = New Point(14, 47)
        Chk_DXFText.Name = "Chk_DXFText"
        Chk_DXFText.Size = New Size(74, 19)
        Chk_DXFText.TabIndex = 4
        Chk_DXFText.TabStop = False
        Chk_DXFText.Text = "DXF文字"
        Chk_DXFText.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Label29.Image = CType(resources.GetObject("Label29.Image"), Image)
        Label29.ImageAlign = ContentAlignment.MiddleLeft
        Label29.Location = New Point(12, 9)
        Label29.Name = "Label29"
        Label29.Size = New Size(163, 29)
        Label29.TabIndex = 1
        Label29.Text = "　　　　プロットエリアの表示設定"
        Label29.TextAlign = ContentAlignment.MiddleLeft
        '
        'GroupBox11
        '
        GroupBox11.Controls.Add(Pic_BackColor)
        GroupBox11.Controls.Add(Chk_HojoMemori)
        GroupBox11.Controls.Add(Chk_Memori)
        GroupBox11.Controls.Add(Btn_BackColorChange)
        GroupBox11.Location = New Point(12, 48)
        GroupBox11.Name = "GroupBox11"
        GroupBox11.Size = New Size(163, 138)
        GroupBox11.TabIndex = 0
        GroupBox11.TabStop = False
        GroupBox11.Text = "背景"
        '
        'Pic_BackColor
        '
        Pic_BackColor.BackColor = Color.MidnightBlue
        Pic_BackColor.BorderStyle = BorderStyle.FixedSingle
        Pic_BackColor.Location = New Point(91, 24)
        Pic_BackColor.Name = "Pic_BackColor"
        Pic_BackColor.Size = New Size(48, 48)
        Pic_BackColor.TabIndex = 5
        Pic_BackColor.TabStop = False
        '
        'Chk_HojoMemori
        '
        Chk_HojoMemori.AutoSize = True
        Chk_HojoMemori.Location = New Point(14, 108)
        Chk_HojoMemori.Name = "Chk_HojoMemori"
        Chk_HojoMemori.Size = New Size(86, 19)
        Chk_HojoMemori.TabIndex = 4
        Chk_HojoMemori.TabStop = False
        Chk_HojoMemori.Text = "補助目盛線"
        Chk_HojoMemori.UseVisualStyleBackColor = True
        '
        'Chk_Memori
        '
        Chk_Memori.AutoSize = True
        Chk_Memori.Location = New Point(14, 83)
        Chk_Memori.Name = "Chk_Memori"
        Chk_Memori.Size = New Size(62, 19)
        Chk_Memori.TabIndex = 4
        Chk_Memori.TabStop = False
        Chk_Memori.Text = "目盛線"
        Chk_Memori.UseVisualStyleBackColor = True
        '
        'Btn_BackColorChange
        '
        Btn_BackColorChange.Image = CType(resources.GetObject("Btn_BackColorChange.Image"), Image)
        Btn_BackColorChange.Location = New Point(10, 22)
        Btn_BackColorChange.Name = "Btn_BackColorChange"
        Btn_BackColorChange.Size = New Size(61, 52)
        Btn_BackColorChange.TabIndex = 3
        Btn_BackColorChange.TabStop = False
        Btn_BackColorChange.Text = "背景色"
        Btn_BackColorChange.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_BackColorChange.UseVisualStyleBackColor = True
        '
        'Split_Monitoring
        '
        Split_Monitoring.BackColor = SystemColors.Window
        Split_Monitoring.Dock = DockStyle.Fill
        Split_Monitoring.FixedPanel = FixedPanel.Panel2
        Split_Monitoring.Location = New Point(0, 0)
        Split_Monitoring.Name = "Split_Monitoring"
        '
        'Split_Monitoring.Panel1
        '
        Split_Monitoring.Panel1.BackColor = SystemColors.Window
        Split_Monitoring.Panel1.Controls.Add(TabControl1)
        Split_Monitoring.Panel1.Controls.Add(Panel4)
        Split_Monitoring.Panel1.Controls.Add(Panel3)
        '
        'Split_Monitoring.Panel2
        '
        Split_Monitoring.Panel2.BackColor = SystemColors.Window
        Split_Monitoring.Panel2.Controls.Add(GroupBox17)
        Split_Monitoring.Panel2.Controls.Add(GroupBox16)

    End Sub

End Class
End Namespace
