' Keeps the form's shared state: a settings object with its config file path beside the
' executable, three serial ports, text buffers, a list of named coordinates, alarm distances and
' flags. The constructor builds the designer controls, and Dispose releases the designer container
' before the base form.
Namespace TsApp
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim appSettings As New App_Settings
    Dim fileName As String = AppDomain.CurrentDomain.BaseDirectory & "\App_settings.config"
    Dim OpenLoad_flag As Integer = 0
    Dim PortTS1 As New System.IO.Ports.SerialPort(New System.ComponentModel.Container())
    Dim PortTS2 As New System.IO.Ports.SerialPort(New System.ComponentModel.Container())
    Dim PortPATO As New System.IO.Ports.SerialPort(New System.ComponentModel.Container())
    Dim polygon1List As New List(Of (name As String, X1 As Double, Y1 As Double))
    Dim buffer As String = ""
    Dim buffer2 As String = ""
    Dim AlarmDistance As New List(Of Double)
    Dim isAlarmActive As Boolean = False
    Dim isDragging As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes the base cleanup run even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
