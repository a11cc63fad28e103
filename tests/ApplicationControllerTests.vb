''' <summary>
''' An output plugin that drives another application by posting WM_COMMAND with the ActionID to
''' the message window.
''' </summary>
Friend Class PostingController
    Inherits clsApplicationController
    ''' <summary>
    ''' Counts the calls to NeuErkennen.
    ''' </summary>
    Public Recognized As Integer

    Protected Overrides Sub NeuErkennen()
        Recognized += 1
    End Sub
    Public Overrides Sub ExecuteAction(ByRef ActionID As Integer, ByRef AdditionalInformation As String)
        ' Posts to the receiver window directly instead of a stored handle, so it works without
        ' LoadPlugin.
        PostMessage(clsSendmessageReceiver.hWnd, New IntPtr(WM_COMMAND), New IntPtr(ActionID), IntPtr.Zero)
    End Sub
    Public Overrides Function GetActionList() As String()
        Return {"Licht an", "Licht aus", "Dimmen"}
    End Function
    Public Overrides ReadOnly Property PluginID() As Integer
        Get
            Return 3
        End Get
    End Property
    Public Overrides ReadOnly Property PluginName() As String
        Get
            Return "Licht"
        End Get
    End Property
End Class

Public Class ApplicationControllerTests
    <Fact>
    Public Sub CatchAddinfoTakesTheDescriptionAtTheActionID()
        Dim Action As New StrucAction With {.ActionID = 1, .Description = "alt"}
        Assert.True(New PostingController().CatchAddinfo(Action, False))
        ' ActionID 1 picks "Licht aus" from the list and replaces "alt".
        Assert.Equal("Licht aus", Action.Description)
    End Sub

    <Fact>
    Public Sub LoadPluginRunsNeuErkennen()
        Dim Controller As New PostingController
        Controller.LoadPlugin(New RecordingHost)
        Assert.Equal(1, Controller.Recognized)
    End Sub

    <Fact>
    Public Sub APostedCommandReachesTheMessageReceiver()
        Const WM_COMMAND As Integer = &H111
        ' -1 marks "nothing arrived", because posted IDs start at 0.
        Dim WParam As Integer = -1
        Dim Received As clsSendmessageReceiver.MessageReceivedEventHandler =
            Sub(ByRef m As Message)
                If m.Msg = WM_COMMAND Then WParam = m.WParam.ToInt32()
            End Sub
        ' The receiver must exist before posting, since reading hWnd without one throws.
        clsSendmessageReceiver.Initialisieren("Empfänger")
        AddHandler clsSendmessageReceiver.MessageReceived, Received
        Try
            Call New PostingController().ExecuteAction(2, "")
            ' The post is asynchronous; WaitFor pumps messages until the receiver window has
            ' handled it.
            Assert.True(WaitFor(Function() WParam <> -1))
            Assert.Equal(2, WParam)
        Finally
            RemoveHandler clsSendmessageReceiver.MessageReceived, Received
            ' Done in Finally, so the shared receiver is gone even when an assertion fails.
            clsSendmessageReceiver.DestroyWindow()
        End Try
        Assert.Null(clsSendmessageReceiver.Instance)
        ' After DestroyWindow, Instance is Nothing and reading hWnd throws.
        Assert.Throws(Of NullReferenceException)(Function() clsSendmessageReceiver.hWnd)
    End Sub
End Class
