Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Namespace Catapult
    Public Class IHSsecurityClass
        ''' <summary>
        ''' Overwritten on each call with the UTF-8 bytes of the first eight characters of the
        ''' supplied key. DES accepts only an 8-byte key, so a shorter key, or one whose characters
        ''' encode to more bytes, makes CreateEncryptor or CreateDecryptor throw into the Catch.
        ''' </summary>
        Private key As Byte() = New Byte() {}
        ''' <summary>
        ''' A fixed IV shared by Encrypt and Decrypt, so text decrypts only with the same key string
        ''' it was encrypted with.
        ''' </summary>
        Private IV As Byte() = New Byte() {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

        ''' <summary>
        ''' Returns the UTF-8 plaintext, "ERR" when Base64 decoding or decryption fails (such as bad
        ''' padding), and Nothing for empty input, because result is never assigned on that branch.
        ''' </summary>
        Public Function Decrypt(ByVal stringToDecrypt As String, ByVal sEncryptionKey As String) As String
            Dim result As String
            Dim CR As Long

            If (stringToDecrypt = "" Or stringToDecrypt = Nothing) Then
                stringToDecrypt = ""
            Else ' do the work

                'First, replace all spaces with plus signs
                Do
                    ' A '+' in Base64 text becomes a space after form or query-string decoding, so
                    ' each space found is turned back into '+' until none remain.
                    CR = InStr(stringToDecrypt, " ")
                    If CR > 0 Then
                        Mid(stringToDecrypt, CR, 1) = "+"
                    End If
                Loop While CR > 0

                Try
                    Dim inputByteArray(stringToDecrypt.Length) As Byte
                    Me.key = System.Text.Encoding.UTF8.GetBytes(Left(sEncryptionKey, 8))
                    Dim des As New DESCryptoServiceProvider()
                    inputByteArray = Convert.FromBase64String(stringToDecrypt)
                    Dim ms As New MemoryStream()
                    Dim cs As New CryptoStream(ms, des.CreateDecryptor(key, IV), CryptoStreamMode.Write)
                    cs.Write(inputByteArray, 0, inputByteArray.Length)
                    cs.FlushFinalBlock()
                    Dim enc As Encoding = Encoding.UTF8
                    result = enc.GetString(ms.ToArray())

                Catch e As Exception
                    result = "ERR"
                End Try

            End If

            Return result
        End Function

        ''' <summary>
        ''' Returns Base64 of the DES-encrypted UTF-8 bytes, "Encryption failure: " followed by the
        ''' exception message on error, and Nothing for empty input.
        ''' </summary>
        Public Function Encrypt(ByVal stringToEncrypt As String, ByVal SEncryptionKey As String) As String
            Dim result As String

            ' First check to see if we have a null string
            If (stringToEncrypt = "" Or stringToEncrypt = Nothing) Then
                stringToEncrypt = ""
            Else ' do the work
                Try
                    key = System.Text.Encoding.UTF8.GetBytes(Left(SEncryptionKey, 8))
                    Dim des As New DESCryptoServiceProvider()
                    Dim inputByteArray As Byte() = Encoding.UTF8.GetBytes(stringToEncrypt)
                    Dim ms As New MemoryStream()
                    Dim cs As New CryptoStream(ms, des.CreateEncryptor(key, IV), CryptoStreamMode.Write)
                    cs.Write(inputByteArray, 0, inputByteArray.Length)
                    cs.FlushFinalBlock()
                    result = Convert.ToBase64String(ms.ToArray())

                Catch ex As Exception


                    result = "Encryption failure: " + ex.Message
                End Try
            End If

            Return result
        End Function
    End Class
End Namespace
