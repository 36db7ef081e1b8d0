Namespace Catapult
Partial Public Class SelectBrowser
    Inherits System.Windows.Forms.Form

    ' What the path is for; 1: a data (.cfg) file, which the browse button offers to pick.
    Public SetReason As Integer

    ' True unless the dialog was closed with OK.
    Public ReadOnly Property Cancelled() As Boolean
        Get
            Return Me.DialogResult <> DialogResult.OK
        End Get
    End Property

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dlg As New SaveFileDialog
        dlg.OverwritePrompt = False
        dlg.FileName = TextBox1.Text
        If SetReason = 1 Then dlg.Filter = "*.cfg|*.cfg|all|*.*"
        If dlg.ShowDialog() = DialogResult.OK Then TextBox1.Text = dlg.FileName
    End Sub

End Class
End Namespace
