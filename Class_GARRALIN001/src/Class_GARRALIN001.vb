''' <summary>
''' Checks and reshapes form text such as digit strings, social security numbers, phone numbers, ZIP
''' codes and email addresses, and formats money, dates and check amounts written in words. Several
''' validators show a message box on failure and, on success, rewrite a ByRef argument with dashes;
''' the SSN, phone and ZIP checks build on the NumberCheck character scans. Money text passes
''' through Val and Math.Round to cents, and DecimalToMoney applies the negative style chosen by a
''' setPropType call. Check wording is built in shared fields and replaced by numeric wording past
''' the SetLineLength width. Dates become day counts and back through the same cumulative month
''' table and leap rule.
''' </summary>
Public Class Class_GARRALIN001
	''' <summary>
	''' Scratch field shared by several methods: it receives MsgBox results and InStr positions, so
	''' its value between calls carries no meaning.
	''' </summary>
	Dim lLocal As Long
	''' <summary>
	''' Class-level scratch string used by SSNoEdit, PhoneNumberCheck and DateMMDDYY; methods that
	''' declare their own sHold shadow it.
	''' </summary>
	Dim sHold As String
	Private AbCounter As Integer
	Private AbArray(70) As String
	''' <summary>
	''' Negative-amount style for DecimalToMoney: 0 (the default) and 1 give parentheses, 2 a CR
	''' suffix, 3 a leading minus, 4 a trailing minus; any other value also gives parentheses.
	''' </summary>
	Dim nPropType As Short
	''' <summary>
	''' CheckString, DolPart and Pennies hold NCED's working result so that ENGLISHTOOLONG can
	''' rebuild the text in numeric form; NCED resets all three on entry.
	''' </summary>
	Private CheckString As String
	Private DolPart As Integer
	Private Pennies As String
	''' <summary>
	''' Target width for the written-out amount; NCED pads short text with dashes to five less than
	''' this and falls back to numeric wording when the text is longer.
	''' </summary>
	Dim LengthOfLine As Short = 95
	
	''' <summary>
	''' Returns True only when every character is 0 through 9, by jumping past the True assignment
	''' on the first other character; an empty string passes because the loop never runs. The For
	''' end value is read once, so reusing Index as the counter still visits every character.
	''' </summary>
	Public Function NumberCheck(ByVal sInstr As String) As Boolean
		Dim sHold As String
		Dim Index As Long
		NumberCheck = False
		Index = Len(sInstr)
		For Index = 1 To Index
			sHold = Mid(sInstr, Index, 1)
			If (sHold < "0") Or (sHold > "9") Then GoTo badchar
		Next Index
		NumberCheck = True
badchar: 
	End Function
	
	''' <summary>
	''' Checks the Str text of the value, so any fractional part fails on its decimal point: 12
	''' passes, 12.5 does not.
	''' </summary>
	Public Function NumberCheck(ByVal dValue As Decimal) As Boolean
		Dim sHold As String
		Dim Index As Long
		Dim sInstring As String
		
		sInstring = LTrim(Str(dValue))
		NumberCheck = False
		Index = Len(sInstring)
		For Index = 1 To Index
			sHold = Mid(sInstring, Index, 1)
			If (sHold < "0") Or (sHold > "9") Then GoTo badchar
		Next Index
		NumberCheck = True
badchar: 
	End Function
	
	''' <summary>
	''' Str gives negative values a leading minus, so only zero and positive values return True.
	''' </summary>
	Public Function NumberCheck(ByVal lValue As Long) As Boolean
		Dim sHold As String
		Dim Index As Long
		Dim sInstring As String
		
		sInstring = LTrim(Str(lValue))
		NumberCheck = False
		Index = Len(sInstring)
		For Index = 1 To Index
			sHold = Mid(sInstring, Index, 1)
			If (sHold < "0") Or (sHold > "9") Then GoTo badchar
		Next Index
		NumberCheck = True
badchar: 
	End Function
	
	''' <summary>
	''' Accepts digits, points and minus signs in any order and number, so it tests characters, not
	''' numeric form: 1-2.3- passes.
	''' </summary>
	Public Function NumberCheckDM(ByVal sInstr As String) As Boolean
		Dim sHold As String
		Dim Index As Long
		NumberCheckDM = False
		Index = Len(sInstr)
		For Index = 1 To Index
			sHold = Mid(sInstr, Index, 1)
			If ((sHold < "0") Or (sHold > "9")) AndAlso ((sHold <> ".") And (sHold <> "-")) Then
				NumberCheckDM = False
				Exit Function
			End If
		Next Index
		NumberCheckDM = True
		
	End Function
	
	''' <summary>
	''' Same scan as NumberCheck but also lets decimal points through, so 12.50 passes and -12.50
	''' does not.
	''' </summary>
	Public Function NumberCheckD(ByVal sInstr As String) As Boolean
		Dim sHold As String
		Dim Index As Long
		NumberCheckD = False
		Index = Len(sInstr)
		For Index = 1 To Index
			sHold = Mid(sInstr, Index, 1)
			If ((sHold < "0") Or (sHold > "9")) AndAlso (sHold <> ".") Then GoTo badchar
		Next Index
		NumberCheckD = True
badchar: 
	End Function
	
	''' <summary>
	''' Digits and minus signs only; PhoneNumberCheck and sZipCodeCheck use it as a first pass
	''' before their length rules.
	''' </summary>
	Public Function NumberCheckM(ByVal sInstr As String) As Boolean
		Dim sHold As String
		Dim Index As Long
		NumberCheckM = False
		Index = Len(sInstr)
		For Index = 1 To Index
			sHold = Mid(sInstr, Index, 1)
			If ((sHold < "0") Or (sHold > "9")) AndAlso (sHold <> "-") Then GoTo badchar
		Next Index
		NumberCheckM = True
badchar: 
	End Function
	
	''' <summary>
	''' On success a nine-digit value is rewritten through the ByRef argument as 3-2-4 with dashes,
	''' so 123456789 becomes 123-45-6789; an eleven-character value is left as it is. Every failure
	''' shows a message box and returns False.
	''' </summary>
	Public Function SSNoEdit(ByRef sInstr As Object) As Boolean
		SSNoEdit = False
		If Len(sInstr) = 11 Then
			' Only the digit groups at positions 1-3, 5-6 and 8-11 are tested; the characters at
			' positions 4 and 7 are not examined.
			sHold = Mid(sInstr, 1, 3) & Mid(sInstr, 5, 2) & Mid(sInstr, 8, 4)
			If NumberCheck(sHold) Then
				SSNoEdit = True
			Else
				lLocal = MsgBox("Social Security number" & sInstr & " appears to be invalid--fix and try again", MsgBoxStyle.Exclamation, "ERROR!")
			End If
		Else
			If Len(sInstr) = "9" Then
				If NumberCheck(sInstr) Then
					sHold = Mid(sInstr, 1, 3) & "-" & Mid(sInstr, 4, 2) & "-" & Mid(sInstr, 6, 4)
					sInstr = sHold
					SSNoEdit = True
				Else
					lLocal = MsgBox("Social Security number " & sInstr & " appears to be invalid--fix and try again", MsgBoxStyle.Exclamation, "ERROR!")
				End If
			Else
				lLocal = MsgBox("Social Security number " & sInstr & " appears to be invalid--fix and try again", MsgBoxStyle.Exclamation, "ERROR!")
			End If
		End If
	End Function
	
	Public Function EMailValidates(ByVal sInstr As Object) As Boolean
		Dim atpos As Integer
		Dim dotpos As Long
		EMailValidates = False
		atpos = InStr(sInstr, "@")
		If atpos <= 2 Then
			lLocal = MsgBox("The email address you have given appears invalid. Fix it and try again.", MsgBoxStyle.Exclamation, "ERROR!")
		Else
			dotpos = InStr(atpos, sInstr, ".")
			If dotpos <= 0 Then
				lLocal = MsgBox("The email address you have given is invalid. Fix it and try again.", MsgBoxStyle.Exclamation, "ERROR!")
			Else
				EMailValidates = True
			End If
		End If
	End Function
	
	''' <summary>
	''' The argument is ByRef and, for seven-, ten- and eleven-character input, is rewritten with
	''' dashes on success.
	''' </summary>
	Public Function PhoneNumberCheck(ByRef sInstr As Object) As Boolean
		PhoneNumberCheck = False
		If NumberCheckM(sInstr) = False Then
			lLocal = MsgBox("The telephone number " & sInstr & " is invalid--fix and try again.", MsgBoxStyle.Exclamation, "ERROR!")
			Exit Function
		End If
		' Seven and ten characters must be all digits; eight and twelve are taken as already
		' dashed and return True without change.
		If Len(sInstr) = 7 Or Len(sInstr) = 10 Then
			If Not NumberCheck(sInstr) Then
				lLocal = MsgBox("The telephone number " & sInstr & " is invalid--fix and try again.", MsgBoxStyle.Exclamation, "ERROR!")
				Exit Function
			End If
		ElseIf Len(sInstr) = 8 Or Len(sInstr) = 12 Then 
			PhoneNumberCheck = True
			Exit Function
		End If
		
		' Seven digits become 3-4 (5551234 to 555-1234) and ten become 3-3-4 (5551234567 to
		' 555-123-4567). Lengths other than 7, 8, 10, 11 and 12 match no branch and return False
		' with no message.
		If Len(sInstr) = 7 Then
			sHold = Mid(sInstr, 1, 3) & "-" & Mid(sInstr, 4, 4)
			sInstr = sHold
			PhoneNumberCheck = True
		ElseIf Len(sInstr) = 10 Then 
			sHold = Mid(sInstr, 1, 3) & "-" & Mid(sInstr, 4, 3) & "-" & Mid(sInstr, 7, 4)
			sInstr = sHold
			PhoneNumberCheck = True
		ElseIf Len(sInstr) = 11 Then 
			If Mid(sInstr, 4, 1) = "-" Then
				sHold = Mid(sInstr, 1, 7) & "-" & Mid(sInstr, 8, 4)
				sInstr = sHold
				PhoneNumberCheck = True
			Else
				sHold = Mid(sInstr, 1, 3) & "-" & Mid(sInstr, 4, 8)
				sInstr = sHold
				PhoneNumberCheck = True
			End If
		End If
	End Function
	
	''' <summary>
	''' Uppercases the first letter or digit of each run of ASCII letters and digits, in place
	''' through the ByRef argument; any other character starts a new run, and the remaining letters
	''' keep their case. Example: o'neil st becomes O'Neil St.
	''' </summary>
	Public Sub CapFirstLetter(ByRef sInstring As String)
		Dim bFirstLetter, bIsLowerCase, bIsNumeric, bIsUpperCase As Boolean
		Dim sStr As String
		Dim nLen As Long
		Dim nIndex As Long
		nLen = Len(sInstring)
		bFirstLetter = True
		For nIndex = 1 To nLen
			sStr = Mid(sInstring, nIndex, 1)
			bIsUpperCase = (sStr >= "A" And sStr <= "Z")
			bIsLowerCase = (sStr >= "a" And sStr <= "z")
			bIsNumeric = (sStr >= "0" And sStr <= "9")
			If (bIsUpperCase Or bIsLowerCase Or bIsNumeric) = False Then
				bFirstLetter = True
			Else
				' Assigning to Mid overwrites the single character at nIndex inside sInstring.
				If bFirstLetter Then Mid(sInstring, nIndex, 1) = UCase(sStr)
				bFirstLetter = False
			End If
		Next nIndex
	End Sub
	
	''' <summary>
	''' Accepts 5 characters, 10 with a dash at position 6, or 9 digits, which are rewritten in
	''' place as 5-4 (123456789 becomes 12345-6789). NumberCheckM runs first, so any character other
	''' than a digit or dash fails before length is considered.
	''' </summary>
	Public Function sZipCodeCheck(ByRef sInstring As String) As Boolean
		Dim bRet1, bRet2 As Boolean
		Dim nLen As Long
		bRet2 = NumberCheckM(sInstring)
		If bRet2 = False Then
			sZipCodeCheck = bRet2
			Exit Function
		End If
		
		nLen = Len(sInstring)
		If nLen = 5 Then
			sZipCodeCheck = bRet2
		ElseIf nLen = 10 Then 
			If Mid(sInstring, 6, 1) = "-" Then
				sZipCodeCheck = bRet2
			Else
				sZipCodeCheck = False
				Exit Function
			End If
		ElseIf nLen = 9 Then 
			bRet1 = NumberCheck(sInstring)
			sInstring = Mid(sInstring, 1, 5) & "-" & Mid(sInstring, 6, 4)
			sZipCodeCheck = bRet1
		Else
			sZipCodeCheck = False
		End If
	End Function
	
	''' <summary>
	''' Strips a leading dollar sign and every comma, rounds to cents and returns the number as text
	''' with two decimals. Examples: $1,234.5 gives 1234.50, $2,000 gives 2000.00, and an empty
	''' string gives 0.00.
	''' </summary>
	Public Function MoneyToDecimalString(ByVal sInstring As String) As String
		Dim dHold As Decimal
		Dim bRet As Boolean
		Dim nIndex As Long
		
		If Mid(sInstring, 1, 1) = "$" Then sInstring = Mid(sInstring, 2, Len(sInstring) - 1)
		
		nIndex = InStr(sInstring, ",")
		Do Until nIndex <= 0
			' Rebuilds the string without the comma at nIndex and searches again, until InStr
			' reports none.
			sInstring = Mid(sInstring, 1, nIndex - 1) & Mid(sInstring, nIndex + 1, Len(sInstring) - nIndex)
			nIndex = InStr(sInstring, ",")
		Loop 
		
		' Val reads up to the first character it cannot parse and yields 0 for text with no
		' leading number.
		dHold = Val(sInstring)
		
		' Math.Round on a Decimal rounds halves to even by default, so 2.125 becomes 2.12.
		dHold = Math.Round(dHold, 2)
		sInstring = LTrim(Str(dHold))
		' nIndex is the count of digits after the point; with no point InStr is 0, so nIndex
		' equals the whole length, which the second test catches.
		nIndex = Len(sInstring) - InStr(sInstring, ".")
		
		If nIndex = 1 And InStr(sInstring, ".") > 0 Then
			sInstring = sInstring & "0"
		End If
		
		If nIndex = Len(sInstring) Then
			sInstring = sInstring & ".00"
		End If
		MoneyToDecimalString = sInstring
		
	End Function
	
	''' <summary>
	''' Runs the same cleanup and rounding as MoneyToDecimalString; the padding steps only add
	''' trailing zeros, so the final Val returns the rounded amount, e.g. $1,234.567 gives 1234.57.
	''' </summary>
	Public Function MoneyToDecimalValue(ByVal sInstring As String) As Decimal
		Dim dHold As Decimal
		Dim bRet As Boolean
		Dim nIndex As Long
		
		If Mid(sInstring, 1, 1) = "$" Then sInstring = Mid(sInstring, 2, Len(sInstring) - 1)
		
		nIndex = InStr(sInstring, ",")
		Do Until nIndex <= 0
			sInstring = Mid(sInstring, 1, nIndex - 1) & Mid(sInstring, nIndex + 1, Len(sInstring) - nIndex)
			nIndex = InStr(sInstring, ",")
		Loop 
		
		dHold = Val(sInstring)
		
		dHold = Math.Round(dHold, 2)
		sInstring = LTrim(Str(dHold))
		nIndex = Len(sInstring) - InStr(sInstring, ".")
		
		If nIndex = 1 And InStr(sInstring, ".") > 0 Then
			sInstring = sInstring & "0"
		End If
		
		If nIndex = Len(sInstring) Then
			sInstring = sInstring & ".00"
		End If
		
		MoneyToDecimalValue = Val(sInstring)
		
	End Function
	
	''' <summary>
	''' Each setter stores a fixed code in nPropType that DecimalToMoney reads only for negative
	''' amounts; the setting lasts for the life of the instance.
	''' </summary>
	Public Function setPropTypeParens(ByVal nval As Short)
		nPropType = 1
	End Function
	
	Public Function setPropTypeCR(ByVal nval As Short)
		nPropType = 2
	End Function
	
	Public Function setPropTypeMinusFirst(ByVal nval As Short)
		nPropType = 3
	End Function
	
	Public Function setPropTypeMinusLast(ByVal nval As Short)
		nPropType = 4
	End Function
	
	''' <summary>
	''' Formats a numeric string as dollars with thousands commas and two decimals; negatives get
	''' the style chosen by nPropType. Example: -1234567.5 gives ($1,234,567.50) with the default
	''' style.
	''' </summary>
	Public Function DecimalToMoney(ByVal sInString As String) As String
		Dim dHold As Decimal
		Dim bRet As Boolean
		Dim nIndex, nLocal As Long
		Dim bNegative As Boolean
		Dim nX As Integer
		Dim sMoney As String
		Dim sDec As String
		
		sMoney = ""
		dHold = Val(sInString)
		
		dHold = Math.Round(dHold, 2)
		' Work continues on the absolute value; the sign is applied at the end from dHold.
		sInString = LTrim(Str(Math.Abs(dHold)))
		nIndex = InStr(sInString, ".")
		' sMoney starts as the fractional part including the point, and nLocal is the number of
		' characters before it.
		If nIndex > 0 Then sMoney = sMoney & Mid(sInString, nIndex, Len(sInString) - nIndex + 1)
		nLocal = Len(sInString) - Len(sMoney)
		
		If nLocal > 0 Then
			sInString = Mid(sInString, 1, nLocal)
		Else
			sInString = ""
		End If
		
		nIndex = Len(sInString)
		' Moves three digits at a time from the right into sMoney with a comma in front, while
		' more than three remain: 1234567 gives ,567 then ,234,567, leaving 1 to prefix.
		Do Until nIndex <= 3
			sMoney = "," & Mid(sInString, Len(sInString) - 2, 3) & sMoney
			sInString = Mid(sInString, 1, Len(sInString) - 3)
			nIndex = Len(sInString)
		Loop 
		
		If nIndex > 0 Then sMoney = sInString & sMoney
		If Mid(sMoney, 1, 1) = "," Then sMoney = Mid(sMoney, 2, Len(sMoney) - 1)
		
		sMoney = "$" & sMoney
		
		nIndex = InStr(sMoney, "-")
		
		If nIndex > 0 Then
			If nIndex = 1 Then
				sMoney = Mid(sMoney, 2, Len(sMoney) - 1)
			Else
				sMoney = Mid(sMoney, 1, nIndex - 1) & Mid(sMoney, nIndex + 1, Len(sMoney) - nIndex)
			End If
		End If
		
		nIndex = InStr(sMoney, ".")
		
		' Pads the cents: no point adds .00, a trailing point adds 00, and one digit after the
		' point adds 0.
		Select Case nIndex
			Case 0
				sMoney = sMoney & ".00"
			Case Len(sMoney)
				sMoney = sMoney & "00"
			Case Len(sMoney) - 1
				sMoney = sMoney & "0"
		End Select
		
		
		' Zero and positive amounts return here with no sign marker; a small negative that rounds
		' to zero compares equal to zero and returns here too.
		If dHold >= 0 Then
			DecimalToMoney = sMoney
			Exit Function
		End If
		
		
		Select Case nPropType
			Case 0
				sMoney = "(" & sMoney & ")"
			Case 1
				sMoney = "(" & sMoney & ")"
			Case 2
				sMoney = sMoney & "CR"
			Case 3
				sMoney = "-" & sMoney
			Case 4
				sMoney = sMoney & "-"
			Case Else
				sMoney = "(" & sMoney & ")"
		End Select
		
		DecimalToMoney = sMoney
		
	End Function
	
	''' <summary>
	''' Val stops at the first unparsable character, so the string form converts only its leading
	''' number.
	''' </summary>
	Public Function NumberConvertToEnglish(ByVal sCheckAmount As String) As String
		Dim CheckAmount As Decimal
		
		CheckAmount = Val(sCheckAmount)
		
		NumberConvertToEnglish = NCED(CheckAmount)
	End Function
	
	Public Function NumberConvertToEnglish(ByVal CheckAmount As Decimal) As String
		NumberConvertToEnglish = NCED(CheckAmount)
	End Function
	
	''' <summary>
	''' Writes the amount in capital words for a check line, e.g. 1234.5 gives ONE THOUSAND TWO
	''' HUNDRED THIRTY-FOUR AND 50/100 followed by 43 dashes at the default width of 95. The sign is
	''' discarded, and dollars are taken as an Integer split into three groups of three digits.
	''' </summary>
	Private Function NCED(ByVal checkamount As Decimal) As String
		Dim DollarPart, nIndex, nIndex1, nLen As Integer
		Dim sPennyString As String
		Dim HundThous(3) As Integer
		Dim dHold As Decimal
		Dim GroupsOfThree(3) As String
		Dim sHold1 As String
		Dim LaneNumber As Integer
		Dim nGroupOf3 As Integer
		
		dHold = Math.Abs(checkamount)
		
		' These fields must be reset because ENGLISHTOOLONG reads them and CheckString is appended
		' to below.
		CheckString = ""
		DolPart = 0
		Pennies = ""
		
		' CInt throws OverflowException when the whole-dollar part exceeds Integer.MaxValue.
		DollarPart = CInt(Int(dHold))
		DolPart = DollarPart
		' Makes the text end in two decimal digits so its last two characters are the cents: no
		' point appends .00, and a point with one digit after it appends 0.
		sPennyString = LTrim(Str(dHold))
		nLen = Len(sPennyString)
		
		For nIndex1 = 1 To nLen
			If Mid(sPennyString, nIndex1, 1) = "." Then GoTo GtPen
		Next 
		sPennyString = sPennyString & ".00"
		GoTo ContinueOn
		
GtPen: 
		' nIndex1 is the position of the point; equal to nLen means nothing follows it.
		If nIndex1 = nLen Then
			sPennyString = sPennyString & "00"
		ElseIf nIndex1 = nLen - 1 Then 
			sPennyString = sPennyString & "0"
		End If
		
ContinueOn: 
		Pennies = " AND " & Mid(sPennyString, Len(sPennyString) - 1, 2) & "/100"
		' A zero-dollar amount gives ONLY followed by two spaces and the cents fraction, without
		' the word AND.
		If DollarPart = 0 Then
			CheckString = "ONLY  " & Mid(sPennyString, Len(sPennyString) - 1, 2) & "/100"
		Else
			' Peels off three digits per pass from the right: 1234 gives groups 234, 1 and 0.
			For nIndex = 1 To 3
				HundThous(nIndex) = CInt(DollarPart - (Int(DollarPart / 1000) * 1000))
				DollarPart = CInt(Int(DollarPart / 1000))
			Next 
			
			GroupsOfThree(1) = ""
			GroupsOfThree(2) = " THOUSAND "
			GroupsOfThree(3) = " MILLION "
			
			' Goes from millions down to units, skipping empty groups so no ZERO THOUSAND appears;
			' each group's words are followed by its scale word, which for units is empty.
			For LaneNumber = 3 To 1 Step -1
				If HundThous(LaneNumber) <= 0 Then GoTo NextLane
				nGroupOf3 = HundThous(LaneNumber)
				GROUPCONVERT(LengthOfLine, sHold1, nGroupOf3)
				HundThous(LaneNumber) = nGroupOf3
				CheckString = CheckString & sHold1 & GroupsOfThree(LaneNumber)
NextLane: 
			Next 
			CheckString = CheckString & Pennies
		End If
		' Text longer than LengthOfLine is replaced by ENGLISHTOOLONG's numeric form, which is
		' returned without the five-column margin.
		If Len(CheckString) <= LengthOfLine Then GoTo ContinueOnOutput
		ENGLISHTOOLONG(LengthOfLine)
		NCED = CheckString
		Exit Function
		
ContinueOnOutput: 
		' Leaves five columns free: 47 characters at width 95 get 43 dashes, for 90 in total.
		nIndex = LengthOfLine - Len(CheckString) - 5
		If nIndex > 0 Then
			CheckString = CheckString + MakeStringOf(nIndex, "-")
		End If
		NCED = CheckString
	End Function
	
	''' <summary>
	''' Converts one group of 0 to 999 into words and returns them through GroupName. Str puts a
	''' leading space before a positive number, so position 2 of Str(GroupOf3) is the hundreds digit
	''' and, for a two-digit remainder, position 3 is the units digit.
	''' </summary>
	Private Sub GROUPCONVERT(ByVal LengthOfLine As Integer, ByRef GroupName As String, ByVal GroupOf3 As Integer)
		Dim Temp As Integer
		Dim NumberModifier As String
		Dim TensNode As Short
		Dim HundredsPart As Short
		Dim UnitsPart As Integer
		Dim Individual(20) As String
		Dim TensUsed(9) As String
		Individual(1) = "ONE"
		Individual(2) = "TWO"
		Individual(3) = "THREE"
		Individual(4) = "FOUR"
		Individual(5) = "FIVE"
		Individual(6) = "SIX"
		Individual(7) = "SEVEN"
		Individual(8) = "EIGHT"
		Individual(9) = "NINE"
		Individual(10) = "TEN"
		Individual(11) = "ELEVEN"
		Individual(12) = "TWELVE"
		Individual(13) = "THIRTEEN"
		Individual(14) = "FOURTEEN"
		Individual(15) = "FIFTEEN"
		Individual(16) = "SIXTEEN"
		Individual(17) = "SEVENTEEN"
		Individual(18) = "EIGHTEEN"
		Individual(19) = "NINETEEN"
		Individual(20) = "TWENTY"
		TensUsed(1) = "TEN"
		TensUsed(2) = "TWENTY"
		TensUsed(3) = "THIRTY"
		TensUsed(4) = "FORTY"
		TensUsed(5) = "FIFTY"
		TensUsed(6) = "SIXTY"
		TensUsed(7) = "SEVENTY"
		TensUsed(8) = "EIGHTY"
		TensUsed(9) = "NINETY"
		GroupName = ""
		' Peels the hundreds: 234 gives TWO HUNDRED and leaves 34.
		If GroupOf3 > 99 Then
			HundredsPart = CShort(Val(Mid(Str(GroupOf3), 2, 1)))
			GroupName = Individual(HundredsPart) & " HUNDRED "
			GroupOf3 = GroupOf3 - (100 * HundredsPart)
		End If
		
		
		' Values up to 20 have their own word; 0 adds nothing because Individual(0) holds no text,
		' so 200 gives TWO HUNDRED.
		If GroupOf3 < 21 Then
			GroupName = GroupName & Individual(GroupOf3)
			Exit Sub
		End If
		
		' Finds the first multiple of ten from 20 up that exceeds the value; for 34 the loop stops
		' at TensNode 4, and TensUsed(3) gives THIRTY.
		For TensNode = 2 To 10
			Temp = TensNode * 10
			If (GroupOf3 - Temp) < 0 Then Exit For
		Next TensNode
		
		' TensNode reaches 11 only if the value was 100 or more after the hundreds step, and the
		' numeric fallback is then written into CheckString.
		If TensNode = 11 Then
			ENGLISHTOOLONG(LengthOfLine)
			Exit Sub
		End If
		
		' 34 gives units 4, so the group reads THIRTY-FOUR; a round value such as 40 gets no
		' hyphenated part.
		UnitsPart = CInt(Val(Mid(Str(GroupOf3), 3, 1)))
		
		If UnitsPart = 0 Then
			NumberModifier = ""
		Else
			NumberModifier = "-" & Individual(UnitsPart)
		End If
		
		GroupName = GroupName & TensUsed(TensNode - 1) & NumberModifier
		Exit Sub
	End Sub
	
	''' <summary>
	''' Builds the numeric fallback from DolPart and Pennies, e.g. 1234 DOLLARS AND 50/100 CENTS
	''' with a leading space from Str, then pads with dashes to the full line length.
	''' </summary>
	Private Sub ENGLISHTOOLONG(ByVal LengthOfLine As Integer)
		Dim nIndex As Integer
		
		CheckString = Str(DolPart) & " DOLLARS" & Pennies & " CENTS"
		nIndex = LengthOfLine - Len(CheckString)
		If nIndex > 0 Then
			CheckString = CheckString + MakeStringOf(nIndex, "-")
		End If
	End Sub
	
	''' <summary>
	''' Changes the width NCED uses for padding and for the switch to numeric wording; always
	''' returns True.
	''' </summary>
	Public Function SetLineLength(ByVal LineLength As Short) As Boolean
		LengthOfLine = LineLength
		SetLineLength = True
	End Function
	
	''' <summary>
	''' Concatenates sToUse nJ times; the For end value is taken once, so reusing nJ as the counter
	''' still yields nJ copies. With nJ of zero or less the loop never runs and the result is
	''' Nothing; callers in this class pass only positive counts.
	''' </summary>
	Public Function MakeStringOf(ByVal nJ As Integer, ByVal sToUse As String) As String
		Dim sHold As String
		
		For nJ = 1 To nJ
			MakeStringOf = MakeStringOf & sToUse
		Next 
		
	End Function
	
	Public Sub FormatDate(ByVal ADATE As String, ByVal iFormedDim As Short, ByRef DATESTR As String, ByRef DATELEN As Short)
		'*******************************************************************************
		'*** Formats the input date into a string of one of seven formats and returns
		'*** its length.
		'***
		'*** Parameters:
		'*** ADATE     - Will accept a six-character date presumed in encoded form,
		'***            an eight-character encoded date, or a valid ten character
		'***            date of mm/dd/yyyy format.
		'*** iFormedDim - Selects one of seven cases to form the DATESTR:
		'***            1 ->> July 17, 1984
		'***            2 ->> 07/17/1984
		'***            3 ->> 07171984
		'***            4 ->> 071784
		'***            5 ->> 840717
		'***            6 ->> Jul 17, 1984
		'***            7 ->> 19840717
		'*** DATESTR  - Output formatted date string per iFormedDim
		'*** DATELEN  - The length of the output string (0 for any other iFormedDim).
		'*******************************************************************************
		
		Dim CURRENTDATESTR, MONTHSTRING, YYYY As String
		Dim CURMONTHS(12) As Object
		
		Dim DATECHANGE, MONTHNUMBERED As Short
		
		CURMONTHS(1) = "January"
		CURMONTHS(2) = "February"
		CURMONTHS(3) = "March"
		CURMONTHS(4) = "April"
		CURMONTHS(5) = "May"
		CURMONTHS(6) = "June"
		CURMONTHS(7) = "July"
		CURMONTHS(8) = "August"
		CURMONTHS(9) = "September"
		CURMONTHS(10) = "October"
		CURMONTHS(11) = "November"
		CURMONTHS(12) = "December"
		
		DATESTR = ""
		DATELEN = 0
		
		' Six characters are MMDDYY, or YYMMDD when the first pair exceeds 12. YYYY then holds two
		' digits, and formats 4 and 5 take its last two.
		If Len(ADATE) = 6 Then
			MONTHSTRING = Mid(ADATE, 1, 2)
			MONTHNUMBERED = CShort(Val(MONTHSTRING))
			CURRENTDATESTR = Mid(ADATE, 3, 2)
			YYYY = Mid(ADATE, 5, 2)
			' For 840717 this yields year 84, month 07 and day 17; for 071784 the first branch
			' already gave month 07, day 17, year 84.
			If MONTHNUMBERED > 12 Then
				DATECHANGE = YYYY
				YYYY = MONTHSTRING
				MONTHSTRING = CURRENTDATESTR
				MONTHNUMBERED = CShort(Val(MONTHSTRING))
				CURRENTDATESTR = Mid(ADATE, 5, 2)
			End If
		ElseIf Len(ADATE) = 8 Then 
			' An eight-character value is read as YYYYMMDD when its first pair is 13 or more,
			' which no month can be: 19840717 gives year 1984, month 07, day 17.
			DATECHANGE = CShort(Val(Mid(ADATE, 1, 2)))
			If DATECHANGE >= 13 Then
				YYYY = Mid(ADATE, 1, 4)
				MONTHSTRING = Mid(ADATE, 5, 2)
				CURRENTDATESTR = Mid(ADATE, 7, 2)
				MONTHNUMBERED = CShort(Val(MONTHSTRING))
			End If
		ElseIf Len(ADATE) = 10 Then 
			' Ten characters are taken as mm/dd/yyyy by fixed positions; the separators themselves
			' are not checked.
			MONTHSTRING = Mid(ADATE, 1, 2)
			MONTHNUMBERED = CShort(Val(MONTHSTRING))
			CURRENTDATESTR = Mid(ADATE, 4, 2)
			YYYY = Mid(ADATE, 7, 4)
		Else
			' Other lengths are split at separators. Or on the two InStr results is bitwise, so
			' with only one kind of separator present it yields the position of the first one; a
			' separator at 2 means a one-digit field, which gets a leading zero. Example:
			' 7/14/1984 becomes month 07, day 14, year 1984.
			DATECHANGE = CShort(InStr(ADATE, "/") Or InStr(ADATE, "-"))
			If DATECHANGE = 2 Then ADATE = "0" & ADATE
			MONTHSTRING = Mid(ADATE, 1, 2)
			MONTHNUMBERED = CShort(Val(MONTHSTRING))
			ADATE = Mid(ADATE, 4, Len(ADATE) - 3)
			DATECHANGE = CShort(InStr(ADATE, "/") Or InStr(ADATE, "-"))
			If DATECHANGE = 2 Then ADATE = "0" & ADATE
			CURRENTDATESTR = Mid(ADATE, 1, 2)
			YYYY = Mid(ADATE, 4, Len(ADATE) - 3)
		End If
		
		Select Case iFormedDim
			Case 1
				' Formats 1 and 6 look up the month name by MONTHNUMBERED, so they need a month of
				' 1 to 12; the other formats reuse the text pieces unchanged.
				DATESTR = CURMONTHS(MONTHNUMBERED) + " " + CURRENTDATESTR + ", " + YYYY
			Case 2
				DATESTR = MONTHSTRING & "/" & CURRENTDATESTR & "/" & YYYY
			Case 3
				DATESTR = MONTHSTRING & CURRENTDATESTR & YYYY
			Case 4
				DATESTR = MONTHSTRING & CURRENTDATESTR & Right(YYYY, 2)
			Case 5
				DATESTR = Right(YYYY, 2) & MONTHSTRING & CURRENTDATESTR
			Case 6
				DATESTR = Mid(CStr(CURMONTHS(MONTHNUMBERED)), 1, 3) & " " & CURRENTDATESTR & ", " & YYYY
			Case 7
				DATESTR = YYYY & MONTHSTRING & CURRENTDATESTR
			Case Else
				'SHOULD NEVER GET HERE
		End Select
		DATELEN = CShort(Len(DATESTR))
		Exit Sub
	End Sub
	
	''' <summary>
	''' Returns a day count for a year-first date using the formula JulianToCal inverts: (year - 1)
	''' * 365, plus one day per four earlier years, plus the day of the year. Example: 19840714
	''' gives 723795 + 495 + 181 + 1 + 14 = 724486.
	''' </summary>
	Public Function JulianDateYYYYMMDD(ByVal InDate As String) As Long
		Dim MonthNo, NewInDate As String
		Dim DAY As Integer
		Dim sSlash As Short
		
		Dim lDayCount As Long
		Dim YEAR, MONTH, nF As Integer
		Dim lBaseDay As Long
		Dim nIndex, nJ As Integer
		Dim JulianMonth(12) As Long
		
		' Days before the first of each month in a common year; the leap day is added separately
		' for months after February.
		JulianMonth(1) = CLng(0)
		JulianMonth(2) = CLng(31)
		JulianMonth(3) = CLng(59)
		JulianMonth(4) = CLng(90)
		JulianMonth(5) = CLng(120)
		JulianMonth(6) = CLng(151)
		JulianMonth(7) = CLng(181)
		JulianMonth(8) = CLng(212)
		JulianMonth(9) = CLng(243)
		JulianMonth(10) = CLng(273)
		JulianMonth(11) = CLng(304)
		JulianMonth(12) = CLng(334)
		
		
		NewInDate = InDate
		' The word today, in any case, is replaced by the current date built as YYYYMMDD with
		' zero-padded month and day.
		If LCase(InDate) = "today" Then
			NewInDate = Today.Year
			MonthNo = Today.Month
			If Len(MonthNo) = 1 Then MonthNo = "0" & MonthNo
			NewInDate = NewInDate & MonthNo
			MonthNo = Today.Day
			If Len(MonthNo) = 1 Then MonthNo = "0" & MonthNo
			NewInDate = NewInDate & MonthNo
		End If
		
		' A value wrapped in # characters loses its first and last character.
		If Mid(NewInDate, 1, 1) = "#" Then NewInDate = Mid(NewInDate, 2, Len(NewInDate) - 2)
		' A one-digit leading field gets a zero so the separator moves to position 3.
		If Mid(NewInDate, 2, 1) = "/" Then NewInDate = "0" & NewInDate
		
		' Nine or ten characters are treated as separated: the first field up to the separator
		' fills the year count, then two characters of month, then the rest as day. Any other
		' length is read as plain YYYYMMDD by position.
		If (Len(NewInDate) = 9) Or (Len(NewInDate) = 10) Then
			sSlash = InStr(NewInDate, "/")
			Select Case sSlash
				Case 3
					lDayCount = Val(Mid(NewInDate, 1, 2))
					NewInDate = Mid(NewInDate, 4, Len(NewInDate) - 3)
					
				Case Else
					lDayCount = Val(Mid(NewInDate, 1, 4))
					NewInDate = Mid(NewInDate, 6, Len(NewInDate) - 5)
			End Select
			MONTH = Val(Mid(NewInDate, 1, 2))
			NewInDate = Mid(NewInDate, 4, Len(NewInDate) - 3)
			DAY = Val(NewInDate)
		Else
			lDayCount = Val(Mid(NewInDate, 1, 4))
			MONTH = Val(Mid(NewInDate, 5, 2))
			DAY = Val(Mid(NewInDate, 7, 2))
		End If
		' Counts only the whole years before this one.
		lDayCount = lDayCount - 1
		lBaseDay = CLng((lDayCount * 365) + Int(lDayCount / 4))
		nIndex = MONTH
		lBaseDay = lBaseDay + JulianMonth(nIndex)
		' Adds the leap day for months after February when the year itself divides by four;
		' century years get no exception, matching JulianToCal.
		If (nIndex > 2) And ((((lDayCount + 1) / 4) - Int((lDayCount + 1) / 4)) = 0) Then lBaseDay = lBaseDay + 1
		lBaseDay = lBaseDay + DAY
		JulianDateYYYYMMDD = lBaseDay
	End Function
	
	''' <summary>
	''' Same day count as JulianDateYYYYMMDD for month-first input, so 7/14/1984 and 07141984 both
	''' give 724486.
	''' </summary>
	Public Function JulianDateMMDDYYYY(ByVal InDate As String) As Long
		Dim DAY, MonthNo As Integer
		Dim lCalendarYear As Long
		Dim YEAR, MONTH As Integer
		Dim lBaseDay As Long
		Dim nIndex, nTemp1, nTemp2, nJ As Integer
		Dim JulianMonth(12) As Long
		Dim sInDate As String
		Dim sTemp1, sTemp2 As String
		
		JulianMonth(1) = CLng(0)
		JulianMonth(2) = CLng(31)
		JulianMonth(3) = CLng(59)
		JulianMonth(4) = CLng(90)
		JulianMonth(5) = CLng(120)
		JulianMonth(6) = CLng(151)
		JulianMonth(7) = CLng(181)
		JulianMonth(8) = CLng(212)
		JulianMonth(9) = CLng(243)
		JulianMonth(10) = CLng(273)
		JulianMonth(11) = CLng(304)
		JulianMonth(12) = CLng(334)
		
		sInDate = ""
		sInDate = InDate
		' Today is converted to text with the current culture's short date format, and the parsing
		' below expects month, day and year separated by slashes.
		If LCase(InDate) = "today" Then sInDate = Today
		If Mid(sInDate, 2, 1) = "/" Then sInDate = "0" & sInDate
		If Len(sInDate) = 9 Or Len(sInDate) = 10 Then
			
			' The # wrapper is stripped only when the whole value, wrappers included, is 9 or 10
			' characters long.
			If Mid(sInDate, 1, 1) = "#" Then sInDate = Mid(sInDate, 2, Len(sInDate) - 2)
			' Month and day may each be one or two digits; the separator position decides how many
			' characters to take and skip.
			If InStr(sInDate, "/") = 2 Then
				MONTH = Val(Mid(sInDate, 1, 1))
				sInDate = Mid(sInDate, 3, Len(sInDate) - 2)
			Else
				MONTH = Val(Mid(sInDate, 1, 2))
				sInDate = Mid(sInDate, 4, Len(sInDate) - 3)
			End If
			If InStr(sInDate, "/") = 2 Then
				DAY = Val(Mid(sInDate, 1, 1))
				sInDate = Mid(sInDate, 3, Len(sInDate) - 2)
			Else
				DAY = Val(Mid(sInDate, 1, 2))
				sInDate = Mid(sInDate, 4, Len(sInDate) - 3)
			End If
			lCalendarYear = Val(sInDate)
		Else
			' Other lengths are read as MMDDYYYY by fixed positions from the original InDate.
			lCalendarYear = Val(Mid(InDate, 5, 4))
			MONTH = Val(Mid(InDate, 1, 2))
			DAY = Val(Mid(InDate, 3, 2))
		End If
		
		lCalendarYear = lCalendarYear - 1
		lBaseDay = CLng((lCalendarYear * 365) + Int(lCalendarYear / 4))
		nIndex = MONTH
		lBaseDay = lBaseDay + JulianMonth(nIndex)
		If (nIndex > 2) And ((((lCalendarYear + 1) / 4) - Int((lCalendarYear + 1) / 4)) = 0) Then lBaseDay = lBaseDay + 1
		lBaseDay = lBaseDay + DAY
		JulianDateMMDDYYYY = lBaseDay
	End Function
	
	Public Function JulianToCal(ByVal JulianIn As Long, ByVal nFormatFlag As Short) As String
		'*******************************************************************************
		'*** JulianToCal(ByVal JulianIn as Long, ByVal nFormatFlag as Short) as String
		'*** Converts a Julian value to a calendar date in either character or numeric
		'*** format.  There are seven permutations available.
		'*** nFormatFlag options:
		'*** 1 -> January 17, 1984
		'*** 2 -> 01/17/1984
		'*** 3 -> 01171984
		'*** 4 -> 011784
		'*** 5 -> 840117
		'*** 6 -> Jan 17, 1984
		'*** 7 -> 19840117
		'*** Parameters:
		'***   ByVal JulianIn - A numeric Julian date of the format:
		'***                    Julian = (C - 1) * 365 + Int((C - 1) / 4) + D
		'***                    where D is the numeric day of the year and C is
		'***                    the calendar year.
		'*******************************************************************************
		Dim WKDATE As String
		Dim CURMONTHS(12) As Object
		Dim JulianMonth(12) As Long
		
		Dim CURDAY, CURMON As Integer
		Dim LEAPYR As Boolean
		Dim YYYY As Long
		Dim MMDD As Integer
		Dim TEMP As Long
		
		CURMONTHS(1) = "January"
		CURMONTHS(2) = "February"
		CURMONTHS(3) = "March"
		CURMONTHS(4) = "April"
		CURMONTHS(5) = "May"
		CURMONTHS(6) = "June"
		CURMONTHS(7) = "July"
		CURMONTHS(8) = "August"
		CURMONTHS(9) = "September"
		CURMONTHS(10) = "October"
		CURMONTHS(11) = "November"
		CURMONTHS(12) = "December"
		
		JulianMonth(1) = CLng(0)
		JulianMonth(2) = CLng(31)
		JulianMonth(3) = CLng(59)
		JulianMonth(4) = CLng(90)
		JulianMonth(5) = CLng(120)
		JulianMonth(6) = CLng(151)
		JulianMonth(7) = CLng(181)
		JulianMonth(8) = CLng(212)
		JulianMonth(9) = CLng(243)
		JulianMonth(10) = CLng(273)
		JulianMonth(11) = CLng(304)
		JulianMonth(12) = CLng(334)
		
		
		' Estimates the year by dividing by 365.25 and backing off one, then subtracts the days of
		' the preceding whole years; the remainder is a day of year, possibly counted from one
		' year too early. For 724486 this gives year 1982 and remainder 561.
		YYYY = CLng(Int(JulianIn / 365.25) - 1)
		JulianIn = CLng(JulianIn - Int((YYYY + 1) / 4) - (YYYY * 365))
		YYYY = YYYY + 1
		LEAPYR = False
		' A remainder over 365 moves into the next year: 561 becomes day 196 of 1984.
		If (JulianIn > 365) Then
			JulianIn = JulianIn - 365
			YYYY = YYYY + 1
		ElseIf JulianIn = 365 And ((YYYY / 4) - Int(YYYY / 4)) = 0 Then
			' Only December 31 of a leap year lands here, one day short.
			JulianIn = 366
		End If
		' In a year divisible by four the month table shifts by one day from March on, so day 196
		' falls after 182 and is July 14.
		If ((YYYY / 4) - Int(YYYY / 4)) = 0 Then
			For CURMON = 3 To 12
				JulianMonth(CURMON) = JulianMonth(CURMON) + 1
			Next CURMON
			LEAPYR = True
		End If
		' Searches from December down for the last month whose start lies before the day; MMDD
		' ends as the month number.
		MMDD = 13
		For CURMON = 1 To 12
			MMDD = MMDD - 1
			If JulianMonth(MMDD) < JulianIn Then Exit For
		Next CURMON
		CURDAY = CInt(JulianIn - JulianMonth(MMDD))
		' Values of nFormatFlag outside 1 to 7 match no case and the function returns Nothing.
		Select Case nFormatFlag
			Case 1
				' Str puts a space before each number, which supplies the spaces in July 14, 1984.
				JulianToCal = CURMONTHS(MMDD) & Str(CURDAY) & "," & Str(YYYY)
			Case 2 'mm/dd/yyyy
				JulianToCal = LTrim(Str(MMDD))
				If Len(JulianToCal) = 1 Then JulianToCal = "0" & JulianToCal
				WKDATE = LTrim(Str(CURDAY))
				If Len(WKDATE) = 1 Then WKDATE = "0" & WKDATE
				JulianToCal = JulianToCal + "/" & WKDATE & "/" & LTrim(Str(YYYY))
				
			Case 3 'mmddyyyy
				JulianToCal = LTrim(Str(MMDD))
				If Len(JulianToCal) = 1 Then JulianToCal = "0" & JulianToCal
				WKDATE = LTrim(Str(CURDAY))
				If Len(WKDATE) = 1 Then WKDATE = "0" & WKDATE
				JulianToCal = JulianToCal + WKDATE + LTrim(Str(YYYY))
				
			Case 4 'mmddyy
				JulianToCal = LTrim(Str(MMDD))
				If Len(JulianToCal) = 1 Then JulianToCal = "0" & JulianToCal
				WKDATE = LTrim(Str(CURDAY))
				If Len(WKDATE) = 1 Then WKDATE = "0" & WKDATE
				' Characters 3 and 4 of a four-digit year are its last two digits.
				JulianToCal = JulianToCal + WKDATE + Mid(LTrim(Str(YYYY)), 3, 2)
				
			Case 5
				JulianToCal = Mid(LTrim(Str(YYYY)), 3, 2)
				WKDATE = LTrim(Str(MMDD))
				If Len(WKDATE) = 1 Then WKDATE = "0" & WKDATE
				JulianToCal = JulianToCal & WKDATE
				WKDATE = LTrim(Str(CURDAY))
				If Len(WKDATE) = 1 Then WKDATE = "0" & WKDATE
				JulianToCal = JulianToCal & WKDATE
			Case 6
				JulianToCal = Mid(CURMONTHS(MMDD), 1, 3) & Str(CURDAY) & "," & Str(YYYY)
			Case 7
				JulianToCal = LTrim(Str(YYYY))
				WKDATE = LTrim(Str(MMDD))
				If Len(WKDATE) = 1 Then WKDATE = "0" & WKDATE
				JulianToCal = JulianToCal & WKDATE
				WKDATE = LTrim(Str(CURDAY))
				If Len(WKDATE) = 1 Then WKDATE = "0" & WKDATE
				JulianToCal = JulianToCal & WKDATE
		End Select
	End Function
	
	Public Function ISBNCheckDigit(ByVal sISBN As String) As String
		' This function determines the ISBN-10 check digit from the first nine digits
		' of a nine- or ten-character number string. Other lengths return "".
		Dim iSum, iTemp As Long
		Dim dWeightedDigit As Double
		Dim nIndex, Z, nLocal As Short
		ISBNCheckDigit = ""
		nLocal = Len(sISBN)
		If nLocal < 9 Or nLocal > 10 Then Exit Function
		iSum = 0
		iTemp = 11
		' Weights run from 10 down to 2 over the nine digits; Val turns a non-digit character into
		' 0.
		For nIndex = 1 To 9
			iTemp = iTemp - 1
			dWeightedDigit = iTemp * Val(Mid(sISBN, nIndex, 1))
			iSum = iSum + dWeightedDigit
		Next nIndex
		' Mod binds tighter than subtraction, so this is 11 minus the remainder. For 030640615 the
		' sum is 130, the remainder 9 and the check digit 2; a result of 10 is written X and 11 is
		' written 0.
		iTemp = 11 - iSum Mod 11
		If iTemp = 10 Then
			ISBNCheckDigit = "X"
		ElseIf iTemp = 11 Then
			ISBNCheckDigit = "0"
		Else 
			ISBNCheckDigit = LTrim(Str(iTemp))
		End If
	End Function
	
	Public Function DateMMDDYY() As String
		'*******************************************************************************
		' PURPOSE:  THIS FB DERIVES THE CURRENT DATE AS MMDDYY FROM THE VB CLOCK
		'           CALENDAR DATA.
		'********************************************************************
		DateMMDDYY = ""
		' Today is converted with the current culture's short date format; the code expects
		' month/day/year with slashes and a four-digit year, and it reuses the shared sHold and
		' lLocal fields.
		sHold = Today
		lLocal = InStr(sHold, "/")
		DateMMDDYY = Mid(sHold, 1, lLocal - 1)
		If Len(DateMMDDYY) = 1 Then
			DateMMDDYY = "0" & DateMMDDYY
		End If
		sHold = Mid(sHold, lLocal + 1, Len(sHold) - lLocal)
		lLocal = InStr(sHold, "/")
		Dim HoldString As String
		HoldString = Mid(sHold, 1, lLocal - 1)
		If Len(HoldString) = 1 Then
			HoldString = "0" & HoldString
		End If
		DateMMDDYY = DateMMDDYY & HoldString
		sHold = Mid(sHold, lLocal + 1, Len(sHold) - lLocal)
		lLocal = lLocal + 1
		' Characters 3 and 4 of the four-digit year give the two-digit year, so 7/4/1984 gives
		' 070484.
		sHold = Mid(sHold, 3, 2)
		DateMMDDYY = DateMMDDYY & sHold
	End Function
	
	Public Function TimeHHMM() As String
		'*******************************************************************************
		' PURPOSE:  THIS FB DERIVES THE CURRENT TIME FROM THE VB CLOCK CALENDAR
		'           DATA.
		'********************************************************************
		Dim HOURS As String
		Dim Mins As String
		' The hour runs 0 to 23 and both parts are zero-padded, so 9:05 in the morning gives 0905
		' and 9:05 in the evening gives 2105.
		HOURS = CStr(DateTime.Now.Hour)
		If Len(HOURS) = 1 Then HOURS = "0" & HOURS
		Mins = CStr(DateTime.Now.Minute)
		If Len(Mins) = 1 Then Mins = "0" & Mins
		TimeHHMM = HOURS & Mins
	End Function
	
	''' <summary>
	''' Rounds to cents through late-bound arithmetic on an Object argument and returns a Double.
	''' CLng rounds halves to even, and adding 0.0005 first moves exact half cents off the midpoint
	''' so they round up: 2.125 gives 212.55, then 213, then 2.13.
	''' </summary>
	Public Function MakeDecimalCash(ByVal decValue As Object) As Object
		Dim nHold As Decimal
		Dim nTemp As Long
		nTemp = CLng((decValue + 0.0005) * 100)
		MakeDecimalCash = nTemp * 0.01
	End Function
	
	''' <summary>
	''' Pads a numeric string in place to two decimals like the end of DecimalToMoney: 12 and 12.
	''' become 12.00, and 12.5 becomes 12.50. Longer fractions are left alone, and the shared lLocal
	''' field is overwritten.
	''' </summary>
	Public Sub AddZeroChange(ByRef sMoneyString As String)
		lLocal = InStr(sMoneyString, ".")
		Select Case lLocal
			Case 0
				sMoneyString = sMoneyString & ".00"
			Case Len(sMoneyString) - 1
				sMoneyString = sMoneyString & "0"
			Case Len(sMoneyString)
				sMoneyString = sMoneyString & "00"
				Exit Sub
		End Select
	End Sub
End Class
