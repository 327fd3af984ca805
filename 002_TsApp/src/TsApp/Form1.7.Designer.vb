Namespace TsApp
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Chk_DXFText As CheckBox
    Friend WithEvents Lbl_Tatget1 As Label
    Friend WithEvents Lbl_Y1 As Label
    Friend WithEvents Txt_X1 As TextBox
    Friend WithEvents Lbl_X1 As Label
    Friend WithEvents Lbl_TatgetD As Label
    Friend WithEvents Lbl_Tatget2 As Label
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
End Class
End Namespace
