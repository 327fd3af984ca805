Namespace TsApp
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Btn_DgvHosenSave As ToolStripButton
    Friend WithEvents Label33 As Label
    Friend WithEvents Cmb_HosenNo As ComboBox
    Friend WithEvents Btn_DgvTargetSave As ToolStripButton
    Friend WithEvents Btn_DgvPoinSave As ToolStripButton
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
