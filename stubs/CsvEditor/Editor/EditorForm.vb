' Stand-in for the external CSV editor that TsApp starts with a CSV path: shows the file in a grid
' and saves it back in Shift-JIS.
Imports EncodingOperation

Public Class EditorForm
    Inherits Form

    Private ReadOnly path As String
    Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}
    Private ReadOnly saveButton As New Button With {.Text = "保存", .Dock = DockStyle.Bottom}

    Public Sub New()
        Dim args = Environment.GetCommandLineArgs()
        path = If(args.Length > 1, args(1), "")
        Text = "CSV Editor - " & path
        Size = New Size(700, 500)
        Controls.Add(grid)
        Controls.Add(saveButton)
        AddHandler saveButton.Click, AddressOf SaveCsv
        Dim rows = ShiftJisCsv.Read(path)
        For Each header In rows(0)
            grid.Columns.Add(header, header)
        Next
        For Each row In rows.Skip(1)
            grid.Rows.Add(row.Take(grid.Columns.Count).ToArray())
        Next
    End Sub

    Private Sub SaveCsv(sender As Object, e As EventArgs)
        grid.EndEdit()
        Dim rows As New List(Of String())
        rows.Add(grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray())
        For Each r As DataGridViewRow In grid.Rows
            rows.Add(r.Cells.Cast(Of DataGridViewCell).Select(Function(c) If(c.Value, "").ToString()).ToArray())
        Next
        ShiftJisCsv.Write(path, rows)
    End Sub
End Class
