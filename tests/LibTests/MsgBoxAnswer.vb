' Message boxes are modal, so a test that meets one would wait for a click. Tests run one at a
' time, because a box is found among all open forms.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' While alive, closes each message box that opens on this thread with the given answer (Yes or
''' No; an OK-only box just closes) and keeps its caption. The callers' captions end in a line
''' number such as "(418)", which tells which branch spoke.
''' </summary>
Friend Class MsgBoxAnswer
    Implements IDisposable
    Public ReadOnly Captions As New List(Of String)
    Private ReadOnly nAnswer As DialogResult
    Private WithEvents tmrLook As New System.Windows.Forms.Timer With {.Interval = 20}

    Public Sub New(Optional ByVal nAnswerWith As DialogResult = DialogResult.No)
        nAnswer = nAnswerWith
        tmrLook.Start()
    End Sub

    Private Sub tmrLook_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrLook.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.Modal And f.DialogResult = DialogResult.None Then
                Captions.Add(f.Text)
                f.DialogResult = nAnswer
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrLook.Dispose()
    End Sub
End Class
