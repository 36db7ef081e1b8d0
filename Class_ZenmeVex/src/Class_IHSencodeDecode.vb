''' <summary>
''' Reverses a string and shifts each character by the code of the input's last character, and also
''' undoes that shift. EncodeString writes the key character plus one first, then each later
''' character plus the key, with any apostrophe result written as the three-character escape \1\.
''' DecodeEncryption recovers the key from the first character, subtracts it from each later
''' character while collapsing that escape, and reverses the result. The two methods share no state,
''' so each call stands alone.
''' </summary>
Public Class Class_IHSencodeDecode

    Public Function EncodeString(ByVal EncodeInput$) As String
        Dim J%
        Dim i%
        Dim CryptKey&
        Dim Cryptvalue&
        Dim EncodeKey%
        Dim Workstring$ = ""
        Dim CalculatedData$
        Dim Output$ = ""

        ' Empty input returns an empty string before any Asc call, which would fail on an empty
        ' string.
        J = Len(EncodeInput)

        If J = 0 Then
            EncodeString = ""
            Exit Function
        End If

KillCR_LF:
        For i = 1 To J
            Workstring$ = Mid$(EncodeInput$, i%, 1)
            If Workstring$ = "" Then
                EncodeInput$ = Mid(EncodeInput$, 2, i - 1)
                GoTo KillCR_LF
            End If
            Exit For
        Next i

        Workstring$ = ""
        J = Len(EncodeInput)

        If J < 1 Then
            EncodeString = ""
            Exit Function
        End If

        ' Builds the reversed input, so the input's last character becomes the key. For "ab" this
        ' gives "ba".
        For i% = J To 1 Step -1
            Workstring = Workstring & Mid$(EncodeInput, i, 1)
        Next i

        'Change Workstring into CalculatedData string.
        CalculatedData = Workstring

        'Get the CryptKey now (Increase by (+) 1))
        'Workstring = first letter of the CalculatedData string
        Workstring = Left(CalculatedData, 1)
        'Change it to an Asc value
        CryptKey = Asc(Workstring)
        'Add 1
        Output = Chr(Asc(Workstring) + 1)

        ' For "ab" the key is 98, so the output starts with "c", and then 'a' (97) becomes
        ' Chr(195), giving "c" & Chr(195).
        For i = 2 To J
            Cryptvalue = Asc(Mid(CalculatedData, i, 1))

            EncodeKey% = Cryptvalue + CryptKey

            ' A shifted value of 39 is written as \1\ rather than as an apostrophe;
            ' DecodeEncryption maps it back.
            If Chr(EncodeKey%) = "'" Then
                Output = Output + "\1\"
            Else

                Output = Output & Chr(EncodeKey%)
            End If


        Next i

        EncodeString = Output

    End Function

    Public Function DecodeEncryption(ByVal DecodeInput$) As String
        Dim i%
        Dim J%
        Dim Workstring$ = ""
        Dim CalculatedData$
        Dim Output$ = ""
        Dim DecodeKey%
        Dim CryptKey&
        Dim Cryptchar$
        Dim Cryptvalue&
        J = Len(DecodeInput)
        If J < 1 Then
            DecodeEncryption = Output$
            Exit Function
        End If
        Workstring$ = Mid$(DecodeInput$, 1, 1)
        ' Undoes the +1 on the key character. For "c" & Chr(195) the key is 'b' (98).
        Workstring$ = Chr(Asc(Workstring$) - 1)
        Try

            'Set first character's CryptKey and DecodeKey values.
            DecodeKey% = Asc(Workstring$)
            CryptKey = Asc(Workstring$)
            'Start building the string.
            CalculatedData$ = Workstring$
            ' Stays set from the opening backslash of a \1\ escape until its closing backslash, so
            ' the escape's inner "1" is skipped.
            Dim ThereIsACode As Boolean = False
            For i% = 2 To J

                'Cryptchar$ = char right after the CryptKey for subtraction
                Cryptchar$ = Mid$(DecodeInput, i, 1)

                If Cryptchar$ = "\" Then
                    ' A backslash seen while the flag is set closes the escape and adds nothing.
                    If ThereIsACode = True Then
                        ThereIsACode = False
                    Else
                        ' Looks three characters ahead. Only the exact text \1\ is read as an
                        ' escaped apostrophe; any other backslash is shifted back by its own code,
                        ' since Asc reads only the first character.
                        Cryptchar$ = Mid$(DecodeInput$, i, 3)
                        If Cryptchar$ = "\1\" Then
                            ThereIsACode = True
                            Cryptchar$ = "'"
                            Cryptvalue& = Asc(Cryptchar$) - CryptKey
                            If Cryptvalue& > 0 Then
                                CalculatedData$ = CalculatedData$ & Chr(Cryptvalue&)
                            Else
                                Cryptvalue& = Asc(Cryptchar$) - CryptKey
                                If Cryptvalue& > 0 Then CalculatedData$ = CalculatedData$ & Chr(Cryptvalue&)
                            End If
                        Else
                            Cryptvalue& = Asc(Cryptchar$) - CryptKey
                            If Cryptvalue& > 0 Then CalculatedData$ = CalculatedData$ & Chr(Cryptvalue&)
                        End If

                    End If
                Else
                    ' Skips the "1" in the middle of an escape.
                    If ThereIsACode Then Continue For
                    ' A space is read as code 160 before the key is subtracted.
                    If Asc(Cryptchar$) = 32 Then
                       Cryptchar$ = Chr(160)
                    End If
                    ' Results of zero or below are dropped. For Chr(195) with key 98 this gives
                    ' 97, so CalculatedData becomes "ba".
                    Cryptvalue& = Asc(Cryptchar$) - CryptKey
                    If Cryptvalue& > 0 Then CalculatedData$ = CalculatedData$ & Chr(Cryptvalue&)

                End If


            Next i%

            'reverse the string at the end...
            Workstring$ = ""
            ' Counts down from the input length, which can exceed the decoded length after
            ' escapes; Mid returns "" past the end. "ba" becomes "ab".
            For i% = J To 1 Step -1
                Workstring$ = Workstring$ & Mid$(CalculatedData$, i%, 1)
            Next i%


            Output$ = Workstring$
            'save text
            DecodeEncryption = Output$

        Catch ex As Exception
            ' On any error this shows a message box and leaves without assigning a result, so the
            ' function returns Nothing.
            MsgBox(Err.Description & vbCrLf & "JDecode=" & Str(i%) & vbCrLf & "DecodeInput=" & DecodeInput, vbCritical, "ERROR " & Str(ex) & " IN DECODING")
            GoTo MySkip
        End Try


MySkip:


    End Function
End Class
