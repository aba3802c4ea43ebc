' Stand-in for what Mono's Windows Forms lacks and the jobs need; on .NET Framework nothing changes.
' Data binding, so that the port names and the other drop-down lists bound to My.Settings are kept:
' - Mono's ComboBox raises no TextChanged when a drop-down list's selection changes, so the
'   selection is written to its setting here;
' - Mono's bindings do not follow My.Settings' PropertyChanged, so the port lists, filled only in
'   Form1_Load, do not show the port names that its My.Settings.Reload brings back; they are read
'   here once the form is shown.
' Control.InvokeRequired: on Mono it answers False on every thread until the control's own handle
' exists, where .NET asks the form's. The Data Log, which the packet test's threads write to
' through AddToLog, is on a page that may never have been shown, so its handle is made at load.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub WriteDropDownListBinding(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_PortA.SelectedIndexChanged, combo_PortB.SelectedIndexChanged, combo_WorkMode.SelectedIndexChanged, combo_RFLevel.SelectedIndexChanged
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        CType(sender, ComboBox).DataBindings("Text").WriteValue()
    End Sub

    Private Sub CreateLogHandle(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        Dim handle As IntPtr = rtb_Log.Handle
    End Sub

    Private Sub ReadPortNameBindings(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        combo_PortA.DataBindings("Text").ReadValue()
        combo_PortB.DataBindings("Text").ReadValue()
    End Sub

End Class
