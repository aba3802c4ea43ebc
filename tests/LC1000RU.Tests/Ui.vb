' Helpers that drive Form1 as a user does: the form is shown, clicks pump the message loop, and
' the modal windows that a click opens are answered.
Module Ui

    Public Const PortA As String = "/dev/ttyACM0"
    Public Const PortB As String = "/dev/ttyACM1"

    ' Shows a Form1 with the stand-in devices' ports picked.
    Public Function OpenForm() As Form1
        Dim frm As New Form1()
        frm.Show()
        Application.DoEvents()
        frm.combo_PortA.SelectedItem = PortA
        frm.combo_PortB.SelectedItem = PortB
        Return frm
    End Function

    ' Pumps the message loop until the condition holds or the time runs out.
    Public Function Pump(ByVal condition As Func(Of Boolean), ByVal timeoutMs As Integer) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If sw.ElapsedMilliseconds > timeoutMs Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Return True
    End Function

    ' Brings a page forward as a user does before using its controls.
    Public Sub ShowPage(ByVal page As TabPage)
        CType(page.Parent, TabControl).SelectedTab = page
        Application.DoEvents()
    End Sub

    ' Clicks the button of a page, first bringing the page forward.
    Public Sub Click(ByVal button As Button)
        Dim page As Control = button.Parent
        Do Until page Is Nothing OrElse TypeOf page Is TabPage
            page = page.Parent
        Loop
        If page IsNot Nothing Then ShowPage(CType(page, TabPage))
        button.PerformClick()
    End Sub

    ' Clicks, closing each message box the click shows (its texts are returned) and answering an
    ' open-file dialog with fileName.
    Public Function ClickAnswering(ByVal button As Button, Optional ByVal fileName As String = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    If f.GetType().Name = "MessageBoxForm" Then
                        messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                        f.Close()
                    ElseIf fileName IsNot Nothing AndAlso f.Visible Then
                        Dim open As Button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Open")
                        If open Is Nothing Then Continue For
                        AllControls(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                        fileName = Nothing
                        open.PerformClick()
                    End If
                Next
            End Sub
        timer.Start()
        Try
            Click(button)
        Finally
            timer.Dispose()
        End Try
        Return messages
    End Function

    Private Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

End Module
