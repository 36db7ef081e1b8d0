''' <summary>
''' Exercises the helper class through the field g, which all calls in a test share: number and
''' character checks, SSN, phone and ZIP edits that rewrite their argument, capitalising, money
''' reading and writing, cheque wording, date formats and day counts, ISBN check digits, clock
''' readings and cash rounding. The negative-money style and the cheque line length are state on g,
''' so assertions after setPropType or SetLineLength depend on the calls before them. Failed
''' validations can raise message boxes, which MsgBoxAnswer closes and records by caption.
''' </summary>
Public Class GarralinTests
    Private ReadOnly g As New Class_GARRALIN001.Class_GARRALIN001

    <Fact>
    Public Sub NumberChecksAcceptOnlyTheirCharacters()
        ' The string form allows digits only, and an empty string passes.
        Assert.True(g.NumberCheck("0123") And g.NumberCheck(""))
        Assert.False(g.NumberCheck("12a"))
        ' The Decimal and Long forms pass only whole numbers that are not negative.
        Assert.True(g.NumberCheck(12D))
        Assert.False(g.NumberCheck(-12D) Or g.NumberCheck(1.5D))
        Assert.True(g.NumberCheck(12L))
        Assert.False(g.NumberCheck(-12L))
        ' The suffix D also allows a decimal point, M allows a minus sign and DM allows both; a
        ' comma fails even with DM.
        Assert.True(g.NumberCheckD("1.5") And g.NumberCheckM("-1") And g.NumberCheckDM("-1.5"))
        Assert.False(g.NumberCheckD("-1") Or g.NumberCheckM("1.5") Or g.NumberCheckDM("1,5"))
    End Sub

    <Fact>
    Public Sub SSNoEditAndEMailValidatesComplainInAMessageBox()
        ' Held as Object because SSNoEdit rewrites its argument, so nine digits come back dashed
        ' as 3-2-4.
        Dim sSSN As Object = "123456789"
        Using answers As New MsgBoxAnswer
            Assert.True(g.SSNoEdit(sSSN))
            Assert.Equal("123-45-6789", sSSN)
            ' The dashed form passes again unchanged.
            Assert.True(g.SSNoEdit(sSSN))
            sSSN = "12345678a"
            Assert.False(g.SSNoEdit(sSSN))
            sSSN = "1234"
            Assert.False(g.SSNoEdit(sSSN))
            Assert.True(g.EMailValidates("ann@example.org"))
            Assert.False(g.EMailValidates("a@example.org"))
            Assert.False(g.EMailValidates("ann@example"))
            ' Four boxes: one each for the non-digit SSN, the short SSN, the one-letter name
            ' before @ and the domain with no dot; the valid inputs raise none.
            Assert.Equal(Enumerable.Repeat("ERROR!", 4), answers.Captions)
        End Using
    End Sub

    <Fact>
    Public Sub PhoneAndZipChecksRewriteDigitsInPlace()
        ' Each wrapper returns the rewritten argument on success and "invalid" otherwise, so one
        ' assertion covers both result and rewrite.
        Dim Phone = Function(sNumber As Object) If(g.PhoneNumberCheck(sNumber), sNumber, "invalid")
        Dim Zip = Function(sZip As String) If(g.sZipCodeCheck(sZip), sZip, "invalid")
        Using answers As New MsgBoxAnswer
            ' Seven digits become NNN-NNNN and ten become NNN-NNN-NNNN, whatever dashes they
            ' already had.
            Assert.Equal("555-1234", Phone("5551234"))
            Assert.Equal("555-555-1234", Phone("5555551234"))
            Assert.Equal("555-555-1234", Phone("555-5551234"))
            Assert.Equal("555-555-1234", Phone("555555-1234"))
            Assert.Equal("555-1234", Phone("555-1234"))
            ' A wrong digit count fails without a box, but a non-digit raises exactly one.
            Assert.Equal("invalid", Phone("12345"))
            Assert.Empty(answers.Captions)
            Assert.Equal("invalid", Phone("555-12a4"))
            Assert.Single(answers.Captions)
        End Using
        ' These run outside MsgBoxAnswer, so any box here would block the test.
        Assert.Equal("12345", Zip("12345"))
        Assert.Equal("12345-6789", Zip("12345-6789"))
        ' Nine digits get a dash after the fifth; a dash in any other place fails.
        Assert.Equal("12345-6789", Zip("123456789"))
        Assert.Equal("invalid", Zip("1234-56789"))
        Assert.Equal("invalid", Zip("1234"))
        Assert.Equal("invalid", Zip("12a45"))
    End Sub

    <Fact>
    Public Sub CapFirstLetterCapitalisesEachWord()
        ' A hyphen or apostrophe starts a new word, and a word beginning with a digit keeps its
        ' lowercase letters.
        Dim sName As String = "hello big-world 3rd o'neil"
        g.CapFirstLetter(sName)
        Assert.Equal("Hello Big-World 3rd O'Neil", sName)
    End Sub

    <Fact>
    Public Sub MoneyIsReadAndWrittenInEachNegativeStyle()
        ' Dollar signs and commas are dropped and cents are padded; "2.345" becomes "2.34", unlike
        ' MakeDecimalCash, which rounds 2.345 up.
        Assert.Equal("1234.50", g.MoneyToDecimalString("$1,234.5"))
        Assert.Equal("7.00", g.MoneyToDecimalString("7"))
        Assert.Equal("2.34", g.MoneyToDecimalString("2.345"))
        Assert.Equal(1234.5D, g.MoneyToDecimalValue("$1,234.5"))
        Assert.Equal(7D, g.MoneyToDecimalValue("$7"))
        Assert.Equal("$1,234,567.89", g.DecimalToMoney("1234567.891"))
        Assert.Equal("$0.00", g.DecimalToMoney("0"))
        ' With no style set, a negative amount goes in parentheses.
        Assert.Equal("($123,456.00)", g.DecimalToMoney("-123456"))
        g.setPropTypeCR(0)
        Assert.Equal("$123,456.00CR", g.DecimalToMoney("-123456"))
        g.setPropTypeMinusFirst(0)
        Assert.Equal("-$1,234.50", g.DecimalToMoney("-1234.5"))
        g.setPropTypeMinusLast(0)
        Assert.Equal("$1,234.50-", g.DecimalToMoney("-1234.5"))
        g.setPropTypeParens(0)
        Assert.Equal("($1,234.50)", g.DecimalToMoney("-1234.5"))
    End Sub

    <Fact>
    Public Sub NumberConvertToEnglishWritesAChequeLine()
        ' The default line is 90 characters: the 47 characters of wording plus 43 dashes; the
        ' million case is 32 plus 58.
        Assert.Equal("ONE THOUSAND TWO HUNDRED THIRTY-FOUR AND 50/100" & New String("-"c, 43), g.NumberConvertToEnglish("1234.5"))
        Assert.Equal("ONE MILLION SEVENTEEN AND 00/100" & New String("-"c, 58), g.NumberConvertToEnglish(1000017D))
        ' Under a dollar, "ONLY" and two spaces stand in for the words.
        Assert.Equal("ONLY  05/100" & New String("-"c, 78), g.NumberConvertToEnglish(0.05D))
        g.SetLineLength(40)
        ' At length 40 the amount is written in digits with DOLLARS and CENTS: 30 characters plus
        ' 10 dashes.
        Assert.Equal(" 1234 DOLLARS AND 50/100 CENTS" & New String("-"c, 10), g.NumberConvertToEnglish(1234.5D))
    End Sub

    <Fact>
    Public Sub FormatDateReadsEachInputFormAndWritesEachFormat()
        Dim sOut As String = ""
        Dim nLen As Short
        Dim sFormats() As String = {"July 17, 1984", "07/17/1984", "07171984", "071784", "840717", "Jul 17, 1984", "19840717"}
        For n As Short = 1 To 7
            ' sOut and nLen are both filled by the call, and nLen always equals the length of
            ' sOut.
            g.FormatDate("07/17/1984", n, sOut, nLen)
            Assert.Equal(sFormats(n - 1), sOut)
            Assert.Equal(Len(sOut), CInt(nLen))
        Next
        ' Only month and day are checked, so the century these inputs resolve to is left open.
        For Each sIn As String In {"7/17/1984", "19840717", "071784", "840717"}
            g.FormatDate(sIn, 2, sOut, nLen)
            Assert.StartsWith("07/17/", sOut)
        Next
        ' Both six-digit orders are read: YYMMDD here, MMDDYY next.
        g.FormatDate("840705", 4, sOut, nLen)
        Assert.Equal("070584", sOut)
        g.FormatDate("071784", 5, sOut, nLen)
        Assert.Equal("840717", sOut)
        ' A format code outside 1 to 7 gives an empty string.
        g.FormatDate("07/17/1984", 8, sOut, nLen)
        Assert.Equal("", sOut)
    End Sub

    <Fact>
    Public Sub JulianDatesCountDaysBothWaysAcrossLeapYears()
        For Each sIn As String In {"07/17/1984", "7/17/1984", "07171984"}
            Assert.Equal(724489L, g.JulianDateMMDDYYYY(sIn))
        Next
        Assert.Equal(724489L, g.JulianDateYYYYMMDD("19840717"))
        Assert.Equal(724489L, g.JulianDateYYYYMMDD("1984/07/17"))
        Assert.Equal(g.JulianDateYYYYMMDD(Today.ToString("yyyyMMdd")), g.JulianDateYYYYMMDD("today"))
        Assert.Equal(g.JulianDateYYYYMMDD(Today.ToString("yyyyMMdd")), g.JulianDateMMDDYYYY("today"))
        ' 1984 has a 29 February and 1983 goes straight from 28 February to 1 March.
        Assert.Equal(g.JulianDateMMDDYYYY("02/29/1984") + 1, g.JulianDateMMDDYYYY("03/01/1984"))
        Assert.Equal(g.JulianDateMMDDYYYY("02/28/1983") + 1, g.JulianDateMMDDYYYY("03/01/1983"))
        Dim sFormats() As String = {"July 17, 1984", "07/17/1984", "07171984", "071784", "840717", "Jul 17, 1984", "19840717"}
        For n As Short = 1 To 7
            Assert.Equal(sFormats(n - 1), g.JulianToCal(724489, n))
        Next
        ' 1101 days from 1 January 1983 cover all of 1983 to 1985, leap year included.
        For i As Integer = 0 To 1100
            Dim d As Date = #1/1/1983#.AddDays(i)
            Assert.Equal(d.ToString("MM/dd/yyyy"), g.JulianToCal(g.JulianDateMMDDYYYY(d.ToString("MM/dd/yyyy")), 2))
        Next
    End Sub

    <Fact>
    Public Sub ISBNCheckDigitUsesWeightsTenToTwo()
        ' Weights 10 to 2 on "030640615" sum to 130; 130 mod 11 is 9, and 11 minus 9 gives 2.
        Assert.Equal("2", g.ISBNCheckDigit("030640615"))
        Assert.Equal("2", g.ISBNCheckDigit("0306406159"))
        ' This sum is 210, remainder 1, so 10 is written X; a sum of 0 gives 0, and fewer than
        ' nine digits give "".
        Assert.Equal("X", g.ISBNCheckDigit("123456789"))
        Assert.Equal("0", g.ISBNCheckDigit("000000000"))
        Assert.Equal("", g.ISBNCheckDigit("12345678"))
    End Sub

    <Fact>
    Public Sub DateAndTimeComeFromTheClock()
        Assert.Equal(Today.ToString("MMddyy"), g.DateMMDDYY())
        Dim sBefore As String = Now.ToString("HHmm")
        ' The time is read between two clock readings, so a minute changing mid-test still passes.
        Assert.Contains(g.TimeHHMM(), {sBefore, Now.ToString("HHmm")})
    End Sub

    <Fact>
    Public Sub CashIsRoundedAndPaddedToCents()
        ' A positive half cent rounds up, but -2.345 comes back as -2.34.
        Assert.Equal(2.35, CDbl(g.MakeDecimalCash(2.345)), 9)
        Assert.Equal(2.34, CDbl(g.MakeDecimalCash(2.34)), 9)
        Assert.Equal(-2.34, CDbl(g.MakeDecimalCash(-2.345)), 9)
        For Each sPair As String() In {({"5", "5.00"}), ({"5.1", "5.10"}), ({"5.", "5.00"}), ({"5.25", "5.25"})}
            ' The array element is padded in place to two decimals, and a trailing point gets
            ' "00".
            g.AddZeroChange(sPair(0))
            Assert.Equal(sPair(1), sPair(0))
        Next
    End Sub
End Class
