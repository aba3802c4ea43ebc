' Stand-in for SerialPort.DataReceived, which Mono never raises: on Mono only, one background
' thread started once by the form calls sp_A_DataReceived / sp_B_DataReceived while sp_A / sp_B
' are open and have bytes to read. On .NET Framework nothing changes.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub StartDataReceivedStandIn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        Dim poll As New Threading.Thread(AddressOf PollDataReceived)
        poll.IsBackground = True
        poll.Start()
    End Sub

    Private Sub PollDataReceived()
        Do Until IsDisposed
            Try
                If sp_A.IsOpen AndAlso sp_A.BytesToRead > 0 Then sp_A_DataReceived(sp_A, Nothing)
                If sp_B.IsOpen AndAlso sp_B.BytesToRead > 0 Then sp_B_DataReceived(sp_B, Nothing)
            Catch ex As Exception
            End Try
            Threading.Thread.Sleep(1)
        Loop
    End Sub

End Class
