''' <summary>
''' Checks that EncodeString reverses the text, adds one to its new first character and that
''' character's code to each other one, that DecodeEncryption restores it, and that empty stays
''' empty.
''' </summary>
Public Class EncodeDecodeTests
    <Fact>
    Public Sub EncodeStringShiftsTheReversedTextAndDecodeEncryptionUndoesIt()
        Dim fED As New Class_ZenmeVex.Class_IHSencodeDecode
        Assert.Equal(Chr(Asc("c") + 1) & Chr(Asc("b") + Asc("c")) & Chr(Asc("a") + Asc("c")), fED.EncodeString("abc"))
        For Each sText As String In {"abc", "Plug-In 2008", "GARRALIN,x"}
            Assert.Equal(sText, fED.DecodeEncryption(fED.EncodeString(sText)))
        Next
        Assert.Equal("", fED.EncodeString(""))
        Assert.Equal("", fED.DecodeEncryption(""))
    End Sub
End Class
