' The CarCost screen, created and shown as the start does (New CarCost, Show raises Load).
' Configuration files go to Application.StartupPath (the runner's folder): each test uses its own
' names and deletes them. MsgBox and the file dialog are answered by a timer on the test's thread.
Public Class CarCostTests

    Private Shared Function Cfg(ByVal name As String) As String
        Return IO.Path.Combine(Application.StartupPath, name & ".cfg")
    End Function

    ' Writes the lines, each ended by vbCrLf as the save routine ends them, to the named configuration file.
    Private Shared Sub Write(ByVal name As String, ByVal ParamArray lines() As String)
        IO.File.WriteAllText(Cfg(name), String.Join(vbCrLf, lines) & vbCrLf)
    End Sub

    ' Runs body with a configuration name of its own, then deletes that file and name & "b".
    Private Shared Sub WithName(ByVal body As Action(Of String))
        Dim name = "cc" & Guid.NewGuid().ToString("N")
        Try
            body(name)
        Finally
            IO.File.Delete(Cfg(name)) : IO.File.Delete(Cfg(name & "b"))
        End Try
    End Sub

    Private Shared Function Opened(Optional ByVal name As String = "") As CarCost
        Dim f As New CarCost()
        f.TextBox71.Text = name
        f.Show()
        Return f
    End Function

    ' Runs act; each modal window of this thread that opens meanwhile gets the next answer.
    ' Returns the windows' titles.
    Private Shared Function Answering(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim titles As New List(Of String), seen As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If o.Modal AndAlso o.Visible AndAlso Not o.InvokeRequired AndAlso seen.Add(o) Then
                                       titles.Add(o.Text)
                                       answers(titles.Count - 1)(o)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
        End Try
        Return titles
    End Function

    Private Shared Function Press(ByVal text As String) As Action(Of Form)
        Return Sub(o) o.Controls.OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
    End Function

    Private Shared Sub Fill(ByVal f As CarCost)
        Dim prices() As TextBox = {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6}
        Dim yearly() As TextBox = {f.TextBox14, f.TextBox15, f.TextBox16, f.TextBox17, f.TextBox18, f.TextBox19}
        Dim v() As Integer = {30000, 24000, 20000, 17000, 14000, 12000}
        For i As Integer = 0 To 5
            prices(i).Text = v(i).ToString : yearly(i).Text = (100 * (i + 1)).ToString
        Next
        f.TextBox7.Text = "6" : f.TextBox20.Text = "5" : f.TextBox21.Text = "2000" : f.TextBox22.Text = "1000"
        f.TextBox23.Text = "36" : f.TextBox24.Text = "6" : f.TextBox38.Text = "800" : f.TextBox39.Text = "300"
        f.TextBox53.Text = "3" : f.TextBox70.Text = "12000" : f.TextBox72.Text = "30" : f.TextBox75.Text = "25"
        f.TextBox29.Text = "6" : f.TextBox31.Text = "150"
    End Sub

    ' The entries that a configuration file holds.
    Private Shared Function Entries(ByVal f As CarCost) As String()
        Return New TextBox() {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6, f.TextBox7, f.TextBox14, f.TextBox15, f.TextBox16, _
            f.TextBox17, f.TextBox18, f.TextBox19, f.TextBox20, f.TextBox21, f.TextBox22, f.TextBox23, f.TextBox24, f.TextBox27, f.TextBox28, f.TextBox29, _
            f.TextBox30, f.TextBox31, f.TextBox38, f.TextBox39, f.TextBox53, f.TextBox60, f.TextBox70, f.TextBox71, f.TextBox72, f.TextBox75}.Select(Function(t) t.Text).ToArray()
    End Function

    ' The start with no argument runs CarCost as the program (its Exit ends the process; the test closes it instead).
    <Fact>
    Public Sub StartWithoutArgumentRunsCarCost()
        Dim started As CarCost = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               started = Application.OpenForms.OfType(Of CarCost).FirstOrDefault(Function(o) o.bEndIt)
                               If started Is Nothing Then Return
                               t.Stop()
                               started.bEndIt = False
                               started.Close()
                           End Sub
        t.Start()
        Startup.Main(New String() {})
        Assert.NotNull(started)
    End Sub

    <Fact>
    Public Sub LoadSetsCaptionsAndDefaultsThenReadsCarCostCfg()
        IO.File.Delete(Cfg("CarCost"))
        Dim f = Opened()
        Assert.Equal("Cost for " & Today.Year & " model", f.Label1.Text)
        Assert.Equal("Cost for " & (Today.Year - 5) & " model", f.Label6.Text)
        Assert.Equal({"15000", "3", "36", "xxx"}, {f.TextBox27.Text, f.TextBox28.Text, f.TextBox30.Text, f.TextBox8.Text})
        Assert.True(f.RadioButton2.Checked)
        f.Close()
        Try
            Write("CarCost", "<CarCost>", "<1>30000</1>", "<2>20000</2>", "<3>15000</3>", "<4>12000</4>", "<5>9000</5>", "<6>6000</6>", "<27>9000</27>", "<R3>True</R3>", "</CarCost>")
            f = Opened()
            Assert.Equal("9000", f.TextBox27.Text)
            Assert.True(f.RadioButton3.Checked)
            Assert.False(f.RadioButton2.Checked)
            ' The percentages are recalculated once the file is read: 30000 to 20000 is 33.33%.
            Assert.Equal({"33.33", "50.00", "60.00", "70.00", "80.00"}, {f.TextBox9.Text, f.TextBox10.Text, f.TextBox11.Text, f.TextBox12.Text, f.TextBox13.Text})
            f.Close()
        Finally
            IO.File.Delete(Cfg("CarCost"))
        End Try
    End Sub

    <Fact>
    Public Sub CalculateFillsEveryFigure()
        Dim f = Opened()
        Fill(f)
        ' Calculate asks first whether to save; No goes straight to the figures.
        Assert.Equal({"Car cost"}, Answering(Sub() f.Button2.PerformClick(), Press("No")))
        Assert.Equal({"20.00", "33.33", "43.33", "53.33", "60.00"}, {f.TextBox9.Text, f.TextBox10.Text, f.TextBox11.Text, f.TextBox12.Text, f.TextBox13.Text})
        ' RadioButton2: the 2-years-old column is bought. 36 months make 3 years.
        Assert.Equal("$20,000.00", f.TextBox32.Text)
        Assert.Equal("18800", f.TextBox33.Text)
        Assert.Equal("$571.93", f.TextBox25.Text)
        Assert.Equal("$1,789.48", f.TextBox26.Text)
        Assert.Equal({"$17,000.00", "$3,000.00", "$2,800.00", "$800.00", "$600.00", "$3,600.00"}, {f.TextBox44.Text, f.TextBox45.Text, f.TextBox50.Text, f.TextBox52.Text, f.TextBox55.Text, f.TextBox73.Text})
        Assert.Equal("$16,789.00", f.TextBox68.Text)
        ' The minimum vehicle: 15000, 3 years old, 40% value left, 3% maintenance a year.
        Assert.Equal("$13,350.00", f.TextBox43.Text)
        Assert.Equal({"$6,000.00", "$9,000.00", "$1,350.00", "$1,800.00", "$450.00", "$4,320.00", "$0.00"}, {f.TextBox56.Text, f.TextBox57.Text, f.TextBox58.Text, f.TextBox63.Text, f.TextBox61.Text, f.TextBox74.Text, f.TextBox59.Text})
        Assert.Equal("$20,820.00", f.TextBox69.Text)
        Assert.Equal("3%/year avg. estimated mntce", f.Label50.Text)
        Assert.Equal("Total estimated cost to drive this car 36 months", f.Label55.Text)
        Assert.Equal("Loan Principle", f.Label35.Text)
        Assert.True(f.TextBox23.Visible And f.TextBox29.Visible)
        Assert.False(f.GroupBox5.Visible)
        ' 80 months (7 years) at 0%, no miles per gallon: the oldest value ends it, the loan is repaid in equal parts, no fuel.
        f.TextBox23.Text = "80" : f.TextBox24.Text = "0" : f.TextBox72.Text = "" : f.TextBox75.Text = "0"
        Answering(Sub() f.Button2.PerformClick(), Press("No"))
        Assert.Equal({"$12,000.00", "$8,000.00", "$235.00", "$0.00", "$0.00", "$0.00"}, {f.TextBox44.Text, f.TextBox45.Text, f.TextBox25.Text, f.TextBox26.Text, f.TextBox73.Text, f.TextBox74.Text})
        ' 12 months: 1 year more on a 3-year-old minimum vehicle leaves it half its value.
        f.TextBox23.Text = "12"
        Answering(Sub() f.Button2.PerformClick(), Press("No"))
        Assert.Equal("$7,500.00", f.TextBox56.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub CalculateMarksKeptAmountsAndMissingAge()
        Dim f = Opened("Wagon")
        Fill(f)
        f.TextBox21.Text = "40000"
        f.CheckBox1.Checked = True
        Assert.True(f.GroupBox5.Visible And f.TextBox60.Visible)
        Answering(Sub() f.Button2.PerformClick(), Press("No"))
        ' A trade-in above both prices: each loan becomes an amount you keep, in red, its loan boxes hidden.
        Assert.Equal({"Amount you keep", "Amount you keep"}, {f.Label25.Text, f.Label35.Text})
        Assert.Equal(Color.Red, f.Label25.ForeColor)
        Assert.Equal(Color.Red, f.Label35.ForeColor)
        Assert.False(f.TextBox23.Visible Or f.TextBox29.Visible Or f.Label71.Visible Or f.Label72.Visible)
        Assert.Equal("19200", f.TextBox33.Text)
        Assert.Equal("$24,650.00", f.TextBox43.Text)
        ' Investing without an age: the age box is marked, and the sums run to age 65.
        Assert.Equal("Required for investing calculations", f.ErrorProvider1.GetError(f.TextBox60))
        Assert.Equal("Amount you'll have at age 65", f.Label69.Text)
        Assert.Equal("True cost to drive the Wagon", f.Label70.Text)
        Assert.Equal("$5,450.00", f.TextBox76.Text)
        f.TextBox60.Text = "30"
        Answering(Sub() f.Button2.PerformClick(), Press("No"))
        Assert.Equal("", f.ErrorProvider1.GetError(f.TextBox60))
        f.CheckBox1.Checked = False
        Assert.Equal("", f.TextBox60.Text)
        Assert.False(f.GroupBox5.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub SavedConfigurationLoadsIntoAFreshScreen()
        WithName(Sub(name)
            Dim f = Opened(name)
            Fill(f)
            f.RadioButton1.Checked = True : f.CheckBox1.Checked = True : f.TextBox60.Text = "41"
            f.SaveThisConfigurationToolStripMenuItem.PerformClick()
            Assert.StartsWith("<CarCost>", IO.File.ReadAllText(Cfg(name)))
            Dim g = Opened(name)
            Assert.Equal(Entries(f), Entries(g))
            Assert.True(g.RadioButton1.Checked And g.CheckBox1.Checked)
            Assert.False(g.RadioButton2.Checked)
            Assert.Equal(name & " Purchase", g.GroupBox2.Text)
            Assert.Equal("33.33", g.TextBox10.Text)
            f.Close() : g.Close()
        End Sub)
    End Sub

    <Fact>
    Public Sub LoadRefusesOtherFilesAndUnknownKeys()
        WithName(Sub(name)
            Write(name, "<Other>", "<27>1</27>")
            Dim f As CarCost = Nothing
            Assert.Equal({"Car cost (6019)"}, Answering(Sub() f = Opened(name), Press("OK")))
            Assert.Equal("15000", f.TextBox27.Text)
            f.Close()
            ' A CarCost file with a key this version does not know:
            Write(name & "b", "<CarCost>", "<99>1</99>", "<27>8000</27>", "</CarCost>")
            Assert.Equal({"Car cost (6109)"}, Answering(Sub() f = Opened(name & "b"), Press("OK")))
            Assert.Equal("8000", f.TextBox27.Text)
            f.Close()
        End Sub)
    End Sub

    <Fact>
    Public Sub OpenLoadsTheFileChosenInTheDialog()
        WithName(Sub(name)
            Write(name, "<CarCost>", "<27>12345</27>", "<C1>True</C1>", "</CarCost>")
            Dim f = Opened()
            Dim titles = Answering(Sub() f.Button3.PerformClick(), _
                Sub(d)
                    d.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "").Text = Cfg(name)
                    Press("Open")(d)
                End Sub)
            Assert.Equal({"Use this .cfg file"}, titles)
            Assert.Equal(name, f.TextBox71.Text)
            Assert.Equal("12345", f.TextBox27.Text)
            Assert.True(f.CheckBox1.Checked)
            ' Cancel keeps the entries as they are.
            f.TextBox27.Text = "555"
            Answering(Sub() f.Button3.PerformClick(), Press("Cancel"))
            Assert.Equal({name, "555"}, {f.TextBox71.Text, f.TextBox27.Text})
            f.Close()
        End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveWhenNamedThenHides()
        WithName(Sub(name)
            Dim f = Opened()
            Assert.Empty(Answering(Sub() f.Button1.PerformClick()))
            Assert.False(f.Visible)
            Assert.False(IO.File.Exists(Cfg("CarCost")))
            f = Opened(name)
            f.TextBox27.Text = "7777"
            Assert.Equal({"Car cost"}, Answering(Sub() f.ExitToolStripMenuItem.PerformClick(), Press("Yes")))
            Assert.False(f.Visible)
            Assert.Contains("<27>7777</27>", IO.File.ReadAllText(Cfg(name)))
            f.Close()
        End Sub)
    End Sub

    <Fact>
    Public Sub MenusStartTheBrowserWithTheSiteOrWriteItsBatchFile()
        Dim f = Opened()
        ' The browser is not on this machine: Shell reports file not found.
        Assert.Throws(Of IO.FileNotFoundException)(Sub() f.KelleyBlueBookToolStripMenuItem.PerformClick())
        ' Online information then writes the same command line to c:\catapult.bat (a folder "c:" here).
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N")), cwd = Environment.CurrentDirectory
        IO.Directory.CreateDirectory(IO.Path.Combine(dir, "c:"))
        Try
            Environment.CurrentDirectory = dir
            Assert.Throws(Of IO.FileNotFoundException)(Sub() f.OnlineInformationToolStripMenuItem.PerformClick())
            Assert.Equal("""c:\program files\internet explorer\iexplore.exe"" ""http://www.example-site.example/CarCost1/default.aspx""", _
                IO.File.ReadAllText(IO.Path.Combine(dir, "c:", "catapult.bat")))
        Finally
            Environment.CurrentDirectory = cwd
            IO.Directory.Delete(dir, True)
        End Try
        f.Close()
    End Sub
End Class
