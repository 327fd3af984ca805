Imports System.IO.Ports
Imports System.Threading

Namespace TsApp
    ''' <summary>
    ''' Mono never raises SerialPort.DataReceived. There, this raises the attached handler from a
    ''' background poll while bytes wait, from the port's opening (within five seconds) until it closes.
    ''' On .NET Framework it does nothing.
    ''' </summary>
    Module SerialPoll
        Sub RaiseWhileBytesWait(port As SerialPort, handler As SerialDataReceivedEventHandler)
            If Type.GetType("Mono.Runtime") Is Nothing Then Return
            Dim poll As New Thread(
                Sub()
                    Try
                        For i = 1 To 100
                            If port.IsOpen Then Exit For
                            Thread.Sleep(50)
                        Next
                        While port.IsOpen
                            If port.BytesToRead > 0 Then handler(port, Nothing) Else Thread.Sleep(20)
                        End While
                    Catch ex As InvalidOperationException
                        ' The port was closed, or the form disposed, between the check and the read.
                    End Try
                End Sub)
            poll.IsBackground = True
            poll.Start()
        End Sub
    End Module
End Namespace
