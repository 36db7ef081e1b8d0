Namespace Catapult
Partial Public Class SelectBrowser
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1, Button2, Button3 As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Label3 = New Label With {.Location = New Point(10, 10), .AutoSize = True}
        TextBox1 = New TextBox With {.Location = New Point(10, 30), .Width = 330}
        Button1 = New Button With {.Text = "Browse...", .Location = New Point(345, 28), .Width = 75}
        Button2 = New Button With {.Text = "OK", .Location = New Point(265, 65), .Width = 75, .DialogResult = DialogResult.OK}
        Button3 = New Button With {.Text = "Cancel", .Location = New Point(345, 65), .Width = 75, .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {Label3, TextBox1, Button1, Button2, Button3})
        Me.AcceptButton = Button2
        Me.CancelButton = Button3
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(430, 100)
    End Sub

End Class
End Namespace
