Namespace TsApp
Partial Class Form1
    Inherits System.Windows.Forms.Form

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
End Class
End Namespace
