Namespace TsApp
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeMonitoringTab()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        '
        'Split_Monitoring.Panel2
        '
        Me.Split_Monitoring.Panel2.Controls.Add(Me.Label29)
        Me.Split_Monitoring.Panel2.Controls.Add(Me.GroupBox11)
        Me.Split_Monitoring.Panel2.Controls.Add(Me.GroupBox12)
        '
        'Split_Monitoring
        '
        Me.Split_Monitoring.Size = New System.Drawing.Size(1784, 911)
        Me.Split_Monitoring.SplitterDistance = 1594
        Me.Split_Monitoring.TabIndex = 2
        Me.Split_Monitoring.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Pic_NowMonitoring)
        Me.Panel4.Controls.Add(Me.Lbl_MouseXY)
        Me.Panel4.Controls.Add(Me.GroupBox15)
        Me.Panel4.Controls.Add(Me.Btn_Screenshot)
        Me.Panel4.Controls.Add(Me.Btn_DispSettings)
        Me.Panel4.Controls.Add(Me.GroupBox14)
        Me.Panel4.Controls.Add(Me.GroupBox13)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel4.Location = New System.Drawing.Point(51, 857)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1543, 54)
        Me.Panel4.TabIndex = 3
        '
        'Pic_NowMonitoring
        '
        Me.Pic_NowMonitoring.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic_NowMonitoring.Image = CType(resources.GetObject("Pic_NowMonitoring.Image"), System.Drawing.Image)
        Me.Pic_NowMonitoring.Location = New System.Drawing.Point(1411, 6)
        Me.Pic_NowMonitoring.Name = "Pic_NowMonitoring"
        Me.Pic_NowMonitoring.Size = New System.Drawing.Size(121, 17)
        Me.Pic_NowMonitoring.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic_NowMonitoring.TabIndex = 3
        Me.Pic_NowMonitoring.TabStop = False
        Me.Pic_NowMonitoring.Visible = False
        '
        'Lbl_MouseXY
        '
        Me.Lbl_MouseXY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_MouseXY.AutoSize = True
        Me.Lbl_MouseXY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lbl_MouseXY.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_MouseXY.Image = CType(resources.GetObject("Lbl_MouseXY.Image"), System.Drawing.Image)
        Me.Lbl_MouseXY.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl_MouseXY.Location = New System.Drawing.Point(1409, 32)
        Me.Lbl_MouseXY.Name = "Lbl_MouseXY"
        Me.Lbl_MouseXY.Size = New System.Drawing.Size(123, 15)
        Me.Lbl_MouseXY.TabIndex = 0
        Me.Lbl_MouseXY.Text = "　　 X : 0.000 , Y : 0.000"
        Me.Lbl_MouseXY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Rbt_Local)
        Me.GroupBox15.Controls.Add(Me.Rbt_Nup)
        Me.GroupBox15.Location = New System.Drawing.Point(353, 3)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(206, 48)
        Me.GroupBox15.TabIndex = 0
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "座標軸"
        '
        'Rbt_Local
        '
        Me.Rbt_Local.Image = CType(resources.GetObject("Rbt_Local.Image"), System.Drawing.Image)
        Me.Rbt_Local.Location = New System.Drawing.Point(121, 14)
        Me.Rbt_Local.Name = "Rbt_Local"
        Me.Rbt_Local.Size = New System.Drawing.Size(79, 30)
        Me.Rbt_Local.TabIndex = 0
        Me.Rbt_Local.TabStop = True
        Me.Rbt_Local.Text = "Local"
        Me.Rbt_Local.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Rbt_Local, "Local座標系")
        Me.Rbt_Local.UseVisualStyleBackColor = True
        '
        'Rbt_Nup
        '
        Me.Rbt_Nup.Image = CType(resources.GetObject("Rbt_Nup.Image"), System.Drawing.Image)
        Me.Rbt_Nup.Location = New System.Drawing.Point(8, 14)
        Me.Rbt_Nup.Name = "Rbt_Nup"
        Me.Rbt_Nup.Size = New System.Drawing.Size(103, 30)
        Me.Rbt_Nup.TabIndex = 0
        Me.Rbt_Nup.TabStop = True
        Me.Rbt_Nup.Text = "NorthUP"
        Me.Rbt_Nup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Rbt_Nup, "平面直角座標系")
        Me.Rbt_Nup.UseVisualStyleBackColor = True
        '
        'Btn_Screenshot
        '
        Me.Btn_Screenshot.AutoSize = True
        Me.Btn_Screenshot.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.Btn_Screenshot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Screenshot.Image = CType(resources.GetObject("Btn_Screenshot.Image"), System.Drawing.Image)
        Me.Btn_Screenshot.Location = New System.Drawing.Point(636, 3)
        Me.Btn_Screenshot.Name = "Btn_Screenshot"
        Me.Btn_Screenshot.Size = New System.Drawing.Size(65, 50)
        Me.Btn_Screenshot.TabIndex = 1
        Me.Btn_Screenshot.Text = "スクショ"
        Me.Btn_Screenshot.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Screenshot.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Btn_Screenshot.UseVisualStyleBackColor = True
        '
        'Btn_DispSettings
        '
        Me.Btn_DispSettings.AutoSize = True
        Me.Btn_DispSettings.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.Btn_DispSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_DispSettings.Image = CType(resources.GetObject("Btn_DispSettings.Image"), System.Drawing.Image)
        Me.Btn_DispSettings.Location = New System.Drawing.Point(565, 3)
        Me.Btn_DispSettings.Name = "Btn_DispSettings"
        Me.Btn_DispSettings.Size = New System.Drawing.Size(65, 50)
        Me.Btn_DispSettings.TabIndex = 1
        Me.Btn_DispSettings.Text = "表示"
        Me.Btn_DispSettings.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_DispSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Btn_DispSettings, "プロットエリアの表示設定")
        Me.Btn_DispSettings.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Chk_OnTarget)
        Me.GroupBox14.Controls.Add(Me.Btn_AllViews)
        Me.GroupBox14.Location = New System.Drawing.Point(166, 3)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(181, 48)
        Me.GroupBox14.TabIndex = 0
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "追尾"
        '
        'Chk_OnTarget
        '
        Me.Chk_OnTarget.AutoSize = True
        Me.Chk_OnTarget.Image = CType(resources.GetObject("Chk_OnTarget.Image"), System.Drawing.Image)
        Me.Chk_OnTarget.Location = New System.Drawing.Point(9, 18)
        Me.Chk_OnTarget.Name = "Chk_OnTarget"
        Me.Chk_OnTarget.Size = New System.Drawing.Size(96, 24)
        Me.Chk_OnTarget.TabIndex = 2
        Me.Chk_OnTarget.Text = "Tracking"
        Me.Chk_OnTarget.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Chk_OnTarget, "観測点を追尾")
        Me.Chk_OnTarget.UseVisualStyleBackColor = True
        '
        'Btn_AllViews
        '
        Me.Btn_AllViews.AutoSize = True
        Me.Btn_AllViews.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.Btn_AllViews.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_AllViews.Image = CType(resources.GetObject("Btn_AllViews.Image"), System.Drawing.Image)
        Me.Btn_AllViews.Location = New System.Drawing.Point(111, 13)
        Me.Btn_AllViews.Name = "Btn_AllViews"
        Me.Btn_AllViews.Size = New System.Drawing.Size(67, 32)
        Me.Btn_AllViews.TabIndex = 1
        Me.Btn_AllViews.Text = "全体"
        Me.Btn_AllViews.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_AllViews.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Btn_AllViews, "全体表示")
        Me.Btn_AllViews.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Btn_Mstop)
        Me.GroupBox13.Controls.Add(Me.Btn_Mstart)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(154, 48)
        Me.GroupBox13.TabIndex = 0
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "通信"
        '
        'Btn_Mstop
        '
        Me.Btn_Mstop.AutoSize = True
        Me.Btn_Mstop.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.Btn_Mstop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Mstop.Image = CType(resources.GetObject("Btn_Mstop.Image"), System.Drawing.Image)
        Me.Btn_Mstop.Location = New System.Drawing.Point(81, 13)
        Me.Btn_Mstop.Name = "Btn_Mstop"
        Me.Btn_Mstop.Size = New System.Drawing.Size(68, 32)
        Me.Btn_Mstop.TabIndex = 1
        Me.Btn_Mstop.Text = "Stop"
        Me.Btn_Mstop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_Mstop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Btn_Mstop, "観測中止")
        Me.Btn_Mstop.UseVisualStyleBackColor = True
        '
        'Btn_Mstart
        '
        Me.Btn_Mstart.AutoSize = True
        Me.Btn_Mstart.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.Btn_Mstart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Mstart.Image = CType(resources.GetObject("Btn_Mstart.Image"), System.Drawing.Image)
        Me.Btn_Mstart.Location = New System.Drawing.Point(6, 13)
        Me.Btn_Mstart.Name = "Btn_Mstart"
        Me.Btn_Mstart.Size = New System.Drawing.Size(69, 32)
        Me.Btn_Mstart.TabIndex = 1
        Me.Btn_Mstart.Text = "Start"
        Me.Btn_Mstart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_Mstart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Btn_Mstart, "各デバイスと接続して観測開始")
        Me.Btn_Mstart.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Btn_Tools)
        Me.Panel3.Controls.Add(Me.Btn_Project)
        Me.Panel3.Controls.Add(Me.Btn_Moni)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(51, 911)
        Me.Panel3.TabIndex = 2
        '
        'Btn_Tools
        '
        Me.Btn_Tools.AutoSize = True
        Me.Btn_Tools.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.Btn_Tools.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Tools.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Btn_Tools.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Btn_Tools.Image = CType(resources.GetObject("Btn_Tools.Image"), System.Drawing.Image)
        Me.Btn_Tools.Location = New System.Drawing.Point(5, 159)
        Me.Btn_Tools.Name = "Btn_Tools"
        Me.Btn_Tools.Size = New System.Drawing.Size(43, 72)
        Me.Btn_Tools.TabIndex = 3
        Me.Btn_Tools.Text = "通信" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "設定"
        Me.Btn_Tools.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Tools.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Btn_Tools.UseVisualStyleBackColor = True
        '
        'Btn_Project
        '
        Me.Btn_Project.AutoSize = True
        Me.Btn_Project.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.Btn_Project.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Project.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Btn_Project.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Btn_Project.Image = CType(resources.GetObject("Btn_Project.Image"), System.Drawing.Image)
        Me.Btn_Project.Location = New System.Drawing.Point(5, 81)
        Me.Btn_Project.Name = "Btn_Project"
        Me.Btn_Project.Size = New System.Drawing.Size(43, 72)
        Me.Btn_Project.TabIndex = 3
        Me.Btn_Project.Text = "現場" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "設定"
        Me.Btn_Project.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Project.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Btn_Project.UseVisualStyleBackColor = True
        '
        'Btn_Moni
        '
        Me.Btn_Moni.AutoSize = True
        Me.Btn_Moni.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.Btn_Moni.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Moni.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Btn_Moni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Btn_Moni.Image = CType(resources.GetObject("Btn_Moni.Image"), System.Drawing.Image)
        Me.Btn_Moni.Location = New System.Drawing.Point(5, 3)
        Me.Btn_Moni.Name = "Btn_Moni"
        Me.Btn_Moni.Size = New System.Drawing.Size(43, 72)
        Me.Btn_Moni.TabIndex = 3
        Me.Btn_Moni.Text = "TS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "観測"
        Me.Btn_Moni.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Moni.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Btn_Moni.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Nud_HikiTxtSize)
        Me.GroupBox17.Controls.Add(Me.Cmb_HikiAngle)
        Me.GroupBox17.Controls.Add(Me.Label34)
        Me.GroupBox17.Controls.Add(Me.Label31)
        Me.GroupBox17.Location = New System.Drawing.Point(12, 309)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(163, 83)
        Me.GroupBox17.TabIndex = 0
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "引出線"
        '
        'Nud_HikiTxtSize
        '
        Me.Nud_HikiTxtSize.Location = New System.Drawing.Point(80, 22)
        Me.Nud_HikiTxtSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.Nud_HikiTxtSize.Name = "Nud_HikiTxtSize"
        Me.Nud_HikiTxtSize.Size = New System.Drawing.Size(49, 23)
        Me.Nud_HikiTxtSize.TabIndex = 4
        Me.Nud_HikiTxtSize.TabStop = False
        Me.Nud_HikiTxtSize.Value = New Decimal(New Integer() {14, 0, 0, 0})
        '
        'Cmb_HikiAngle
        '
        Me.Cmb_HikiAngle.DropDownWidth = 60
        Me.Cmb_HikiAngle.FormattingEnabled = True
        Me.Cmb_HikiAngle.Items.AddRange(New Object() {"0", "10", "20", "30", "40", "50", "60", "70", "80", "90", "100", "110", "120", "130", "140", "150", "160", "170", "180", "190", "200", "210", "220", "230", "240", "250", "260", "270", "280", "290", "300", "310", "320", "330", "340", "350"})
        Me.Cmb_HikiAngle.Location = New System.Drawing.Point(80, 51)
        Me.Cmb_HikiAngle.Name = "Cmb_HikiAngle"
        Me.Cmb_HikiAngle.Size = New System.Drawing.Size(49, 23)
        Me.Cmb_HikiAngle.TabIndex = 7
        Me.Cmb_HikiAngle.TabStop = False
        Me.Cmb_HikiAngle.Text = "30"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(14, 55)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(31, 15)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "角度"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(14, 26)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(60, 15)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "文字サイズ"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Btn_PnlDefault)
        Me.GroupBox16.Controls.Add(Me.Btn_ShowTarget2)
        Me.GroupBox16.Location = New System.Drawing.Point(12, 398)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(163, 105)
        Me.GroupBox16.TabIndex = 5
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "観測パネル"
        '
        'Btn_ShowTarget2
        '
        Me.Btn_ShowTarget2.Location = New System.Drawing.Point(10, 68)
        Me.Btn_ShowTarget2.Name = "Btn_ShowTarget2"
        Me.Btn_ShowTarget2.Size = New System.Drawing.Size(119, 27)
        Me.Btn_ShowTarget2.TabIndex = 4
        Me.Btn_ShowTarget2.TabStop = False
        Me.Btn_ShowTarget2.Text = "Target [2]を表示"
        Me.Btn_ShowTarget2.UseVisualStyleBackColor = True
        '
        'SerialTimer
        '
        Me.SerialTimer.Interval = 1000
        '
        'Rbt_DataReceive
        '
        Me.Rbt_DataReceive.AutoSize = True
        Me.Rbt_DataReceive.Location = New System.Drawing.Point(23, 513)
        Me.Rbt_DataReceive.Name = "Rbt_DataReceive"
        Me.Rbt_DataReceive.Size = New System.Drawing.Size(111, 19)
        Me.Rbt_DataReceive.TabIndex = 3
        Me.Rbt_DataReceive.TabStop = True
        Me.Rbt_DataReceive.Text = "Data/Received"
        Me.Rbt_DataReceive.UseVisualStyleBackColor = True
        '
        'Rbt_Timer
        '
        Me.Rbt_Timer.AutoSize = True
        Me.Rbt_Timer.Location = New System.Drawing.Point(140, 513)
        Me.Rbt_Timer.Name = "Rbt_Timer"
        Me.Rbt_Timer.Size = New System.Drawing.Size(78, 19)
        Me.Rbt_Timer.TabIndex = 3
        Me.Rbt_Timer.TabStop = True
        Me.Rbt_Timer.Text = "Data/sec"
        Me.Rbt_Timer.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1784, 911)
        Me.Controls.Add(Me.Split_Monitoring)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TsApp"
        Me.TabControl1.ResumeLayout(False)
        Me.Tab1_Monitoring.ResumeLayout(False)
        Me.Pnl_XY.ResumeLayout(False)
        Me.Pnl_XY.PerformLayout()
        Me.Pnl_XY_2.ResumeLayout(False)
        Me.Pnl_XY_2.PerformLayout()
        CType(Me.TrackingScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Delta.ResumeLayout(False)
        Me.Pnl_Delta.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_HoiMark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab2_Settings.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Split_Settings.Panel1.ResumeLayout(False)
        Me.Split_Settings.Panel2.ResumeLayout(False)
        CType(Me.Split_Settings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Split_Settings.ResumeLayout(False)
        CType(Me.Pic_HoiMark2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Settings.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Dgv_Target, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Target.ResumeLayout(False)
        Me.ToolStrip_Target.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.Dgv_Hosen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Hosen.ResumeLayout(False)
        Me.ToolStrip_Hosen.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Nud_HosenFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.Dgv_Point, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Point.ResumeLayout(False)
        Me.ToolStrip_Point.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab3_Device.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox_Pato.ResumeLayout(False)
        Me.GroupBox_Pato.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox_Ts2.ResumeLayout(False)
        Me.GroupBox_Ts2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.Nud_DXFtxtFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.Pic_BackColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Split_Monitoring.Panel1.ResumeLayout(False)
        Me.Split_Monitoring.Panel2.ResumeLayout(False)
        CType(Me.Split_Monitoring, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Split_Monitoring.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.Pic_NowMonitoring, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        CType(Me.Nud_HikiTxtSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
