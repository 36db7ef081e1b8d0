Namespace Catapult
Public Class PicResize

    ''' <summary>
    ''' Fills the preset percentages and starts the width box at 400.
    ''' </summary>
    Private Sub PicResize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("10")
        ComboBox1.Items.Add("15")
        ComboBox1.Items.Add("20")
        ComboBox1.Items.Add("25")
        ComboBox1.Items.Add("30")
        ComboBox1.Items.Add("35")
        ComboBox1.Items.Add("40")
        ComboBox1.Items.Add("45")
        ComboBox1.Items.Add("50")
        ComboBox1.Items.Add("55")
        ComboBox1.Items.Add("60")
        ComboBox1.Items.Add("65")
        ComboBox1.Items.Add("70")
        ComboBox1.Items.Add("75")
        ComboBox1.Items.Add("80")
        ComboBox1.Items.Add("85")
        ComboBox1.Items.Add("90")
        ComboBox1.Items.Add("95")
        ComboBox1.Items.Add("125")
        ComboBox1.Items.Add("150")
        ComboBox1.Items.Add("200")
        ComboBox1.Items.Add("250")
        ComboBox1.Items.Add("300")
        ComboBox1.Items.Add("350")
        ComboBox1.Items.Add("400")
        TextBox1.Text = "400"

    End Sub

    ''' <summary>
    ''' Close ends the dialog and gives the owner back its input; a form shown with ShowDialog is
    ''' not disposed on Close, so its entries stay readable after the dialog returns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only this negative width marks a cancel; OK leaves the box as the user left it.
        TextBox1.Text = "-10"
        Me.Close()

    End Sub


End Class
End Namespace
