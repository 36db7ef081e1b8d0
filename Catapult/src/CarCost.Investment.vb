' Projects an investment balance from form inputs when CheckBox1 is ticked. InvestmentWork builds
' a starting lump from fields chosen by label captions, adds a monthly contribution, and compounds
' at 1% a month over the period. It then compounds the result without contributions up to age 65
' and adds TextBox68 for a final figure. Every money result passes through
' GARRALIN001.DecimalToMoney.
Namespace Catapult
Partial Public Class CarCost
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox50 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox58 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox61 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox74 As System.Windows.Forms.TextBox

    Private GARRALIN001 As Class_GARRALIN001.Class_GARRALIN001

    Private Sub InvestmentWork()
        'calculate Investment amount
        Dim t0, rate, monthlyAdd, balance, rFlt As Double
        Dim monthsTo65, fullMos, years As Short
        Dim longt, longx As Short
        'put check for no investment
        If CheckBox1.Checked = False Then Exit Sub

        ' A value above 32767 throws OverflowException on the Short conversion; with zero, the
        ' divisions below give infinite or NaN values and the first loop runs no times.
        fullMos = Val(TextBox23.Text)
        ' CInt rounds half to even, so both 18 and 30 months give 2 years.
        years = CInt((Val(TextBox23.Text)) / 12)

        t0 = 0
        monthlyAdd = Val(TextBox25.Text) - Val(TextBox35.Text)
        balance = 0
        rate = 0.01
        rFlt = Val(TextBox32.Text) - Val(TextBox27.Text)

        ' In effect: if Label25 reads "Amount you keep", t0 is TextBox43 minus TextBox33;
        ' otherwise t0 is TextBox43 only when Label35 reads it, else zero.
        If Label35.Text = "Amount you keep" Then
            t0 = Val(TextBox43.Text)
            If Label25.Text = "Amount you keep" Then
                t0 = Val(TextBox43.Text) + (-1 * Val(TextBox33.Text))
            End If
        Else
            If Label25.Text = "Amount you keep" Then
                t0 = Val(TextBox43.Text) - Val(TextBox33.Text)
            Else
                t0 = 0
            End If
        End If
        TextBox76.Text = GARRALIN001.DecimalToMoney(t0)
        balance = t0

        'add total monthly additional costs
        monthlyAdd = monthlyAdd + (Val(TextBox50.Text) - Val(TextBox63.Text)) / fullMos 'insurance
        ' Each cost pair covers the whole period, so dividing by fullMos adds its monthly share to
        ' the contribution.
        monthlyAdd = monthlyAdd + (Val(TextBox52.Text) - Val(TextBox61.Text)) / fullMos 'maint MOT New
        monthlyAdd = monthlyAdd + (Val(TextBox55.Text) - Val(TextBox58.Text)) / fullMos 'maint serv fix New
        monthlyAdd = monthlyAdd + (Val(TextBox73.Text) - Val(TextBox74.Text)) / fullMos 'maint fees New
        Label66.Text = "Monthly addition for " + fullMos.ToString + " months"
        TextBox77.Text = GARRALIN001.DecimalToMoney(monthlyAdd)

        'add monthly amount with interest each month
        longt = 1
        longx = fullMos
        Dim i As Short

        For i = longt To longx
            ' Interest comes before the month's addition: t0 1000 and monthlyAdd 100 give 1110,
            ' then 1221.1.
            balance = (balance * (1 + rate)) + monthlyAdd
        Next i
        Label68.Text = "Amount you'll have after " + CStr(fullMos) + " months"
        TextBox78.Text = GARRALIN001.DecimalToMoney(balance)

        ' Months left after the period until 65: for age 40 and years 2, (65 - 40 - 2) * 12 = 276.
        monthsTo65 = ((65 - Val(TextBox60.Text) - years) * 12)
        If monthsTo65 <= 0 Then
            Label69.Text = "Amount you'll have at age " + (Val(TextBox60.Text) + years).ToString
            ' When 65 is already reached, the period-end figure is reused unchanged.
            TextBox79.Text = TextBox78.Text
        Else
            longt = 1
            longx = monthsTo65

            For i = longt To longx
                ' Only interest accrues here, with no further monthly additions.
                balance = balance * (1 + rate)
            Next i
            'this would be for retirement
            Label69.Text = "Amount you'll have at age 65"
            TextBox79.Text = GARRALIN001.DecimalToMoney(balance)
        End If
        'total purchase price
        Label70.Text = "True cost to drive the " + TextBox71.Text

        ' balance holds the age-65 value when monthsTo65 > 0, otherwise the value at the end of the period.
        TextBox80.Text = GARRALIN001.DecimalToMoney(balance + Val(TextBox68.Text))

    End Sub

End Class
End Namespace
