''' <summary>
''' Answers GetNumber's input box and GetMsgBox's message box through timers, then checks what
''' reaches the result delegates.
''' </summary>
Public Class ExchangeTests
    ''' <summary>
    ''' Types Text into the input box and confirms it; returns what reached the result delegate.
    ''' </summary>
    Private Function AskNumber(ByVal Text As String) As List(Of Integer)
        Dim Results As New List(Of Integer)
        AnswerDialog(Of Form)(Sub(Box)
                                  Box.Controls.OfType(Of TextBox)().First().Text = Text
                                  Click(Box, "OK")
                              End Sub)
        ' The delegate is called only for numeric text, so "viel" leaves the list empty.
        GetNumber("Dimmen", "5", Sub(Result) Results.Add(Result))
        Return Results
    End Function

    <Fact>
    Public Sub GetNumberHandsOnlyANumberOn()
        Assert.Equal({42}, AskNumber("42"))
        Assert.Empty(AskNumber("viel"))
    End Sub

    <Fact>
    Public Sub GetMsgBoxHandsTheAnswerOn()
        Dim Answer As MsgBoxResult
        ' No control is named "No", so Click falls back to the button whose text is "No".
        AnswerDialog(Of Form)(Sub(Box) Click(Box, "No"))
        GetMsgBox("Speichern?", "Frage", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Sub(Result) Answer = Result)
        Assert.Equal(MsgBoxResult.No, Answer)
    End Sub
End Class
