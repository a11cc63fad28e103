<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Pumps messages for the forms under test and answers their modal dialogs as a user would.
''' </summary>
Friend Module Helpers
    ''' <summary>
    ''' Pumps messages until Condition is True or TimeoutMs has passed; returns Condition.
    ''' </summary>
    Public Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal TimeoutMs As Integer = 5000) As Boolean
        Dim Ends As Date = Now.AddMilliseconds(TimeoutMs)
        While Not Condition() AndAlso Now < Ends
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return Condition()
    End Function

    ''' <summary>
    ''' Answers the next modal dialog of type T: a timer started before the modal call finds it
    ''' among the open forms and hands it to Answer.
    ''' </summary>
    Public Sub AnswerDialog(Of T As Form)(ByVal Answer As Action(Of T))
        Dim Tmr As New Timer With {.Interval = 50}
        AddHandler Tmr.Tick, Sub()
                                 For Each F As Form In Application.OpenForms
                                     If TypeOf F Is T AndAlso F.Visible Then
                                         Tmr.Dispose()
                                         Answer(DirectCast(F, T))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        Tmr.Start()
    End Sub

    Public Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return DirectCast(Parent.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>
    ''' Clicks the button of that name, or else the one with that text.
    ''' </summary>
    Public Sub Click(ByVal Parent As Control, ByVal ButtonName As String)
        Dim Found() As Control = Parent.Controls.Find(ButtonName, True)
        If Found.Length = 0 Then Found = (From C As Control In Parent.Controls Where TypeOf C Is Button AndAlso C.Text = ButtonName).ToArray()
        DirectCast(Found(0), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' A settings manager on a new file of its own, set as the library's Settings.
    ''' </summary>
    Public Sub NewSettings()
        Settings = New clsSettingsManager(NewPath())
    End Sub

    ''' <summary>
    ''' A path in the temporary folder where no file is yet.
    ''' </summary>
    Public Function NewPath() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
    End Function
End Module
