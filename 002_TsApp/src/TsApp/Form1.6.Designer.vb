Namespace TsApp
Partial Class Form1
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents Btn_PatoNGCommond As Button
    Friend WithEvents Btn_PatoOKCommond As Button
    Friend WithEvents Btn_PatoTest As Button
    Friend WithEvents Txt_PatoCommand As TextBox
    Friend WithEvents Clb_PatoCommond As CheckedListBox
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
    Friend WithEvents Nud_DXFtxtFontSise As NumericUpDown
    Friend WithEvents Chk_DXF As CheckBox
    Friend WithEvents Label30 As Label
End Class
End Namespace
