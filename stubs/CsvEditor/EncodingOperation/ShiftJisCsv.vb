' Stand-in for the CSV editor's EncodingOperation library: reads and writes CSV rows in Shift-JIS.
Imports System.IO
Imports System.Text

Public Class ShiftJisCsv
    Public Shared Function Encoding932() As Encoding
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Return Encoding.GetEncoding(932)
    End Function

    Public Shared Function Read(path As String) As List(Of String())
        Return File.ReadAllLines(path, Encoding932()).Select(Function(l) l.Split(","c)).ToList()
    End Function

    Public Shared Sub Write(path As String, rows As IEnumerable(Of String()))
        File.WriteAllText(path, String.Concat(rows.Select(Function(r) String.Join(",", r) & vbCrLf)), Encoding932())
    End Sub
End Class
