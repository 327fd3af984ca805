' Declares one part of the partial Form1 class: its component container, the WithEvents fields for
' its controls and timer, a line-count constant and a stored mouse offset; no handlers or logic
' appear here.
Imports System.Diagnostics.Eventing
Imports System.Drawing.Drawing2D
Imports System.IO.Ports
Imports OxyPlot
Imports OxyPlot.Annotations
Imports OxyPlot.Axes
Imports OxyPlot.Series
Imports OxyPlot.WindowsForms
Imports System.Drawing.Imaging
Imports System.Threading

Namespace TsApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' With WithEvents, methods elsewhere in the partial class can bind to these controls through
    ''' Handles clauses, and assigning a new instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Btn_Mstop As Button
    Friend WithEvents Rbt_Local As RadioButton
    Friend WithEvents Btn_Screenshot As Button
    Friend WithEvents Btn_DispSettings As Button
    Friend WithEvents Lbl_MouseXY As Label
    Friend WithEvents Pic_NowMonitoring As PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Lbl_TrackingScale As Label
    Friend WithEvents Pnl_XY_2 As BufferingPanel
    Friend WithEvents Lbl_KikakuchiM As Label
    Friend WithEvents Btn_ShowTarget2 As Button
    Friend WithEvents GroupBox17 As GroupBox
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents Nud_HikiTxtSize As NumericUpDown
    Friend WithEvents Label34 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Cmb_HikiAngle As ComboBox
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers may touch controls
    ''' directly; it ticks only while enabled and the message loop runs.
    ''' </summary>
    Friend WithEvents SerialTimer As System.Windows.Forms.Timer
    Friend WithEvents Rbt_DataReceive As RadioButton
    Friend WithEvents Rbt_Timer As RadioButton

    '設定保存


    Private Const MaxLines As Integer = 100
    ''' <summary>
    ''' Point is a structure, so this holds (0,0) until assigned.
    ''' </summary>
    Private mouseOffset As Point


End Class

End Namespace
