''' <summary>
''' The host as the program hands it to plugins; it records the actions it is asked to run.
''' </summary>
Friend Class RecordingHost
    Implements IHost
    ''' <summary>
    ''' IDs in the order the handler asked for them; Run clears the list before each call.
    ''' </summary>
    Public Executed As New List(Of Integer)

    Public Sub ExecuteSingleAction(ByRef TheAction As StrucAction) Implements IHost.ExecuteSingleAction
        Executed.Add(TheAction.ActionID)
    End Sub
    Public Function GetVersion() As Version Implements IHost.GetVersion
        Return New Version(1, 0)
    End Function
    Public Sub EventRaised(ByRef TheEvent As StrucEvent) Implements IHost.EventRaised
    End Sub
    Public Function GetAdvancedController() As IAdvancedControlling Implements IHost.GetAdvancedController
        Return Nothing
    End Function
    ''' <summary>
    ''' Records nothing, so the IDs the tests expect can only arrive through ExecuteSingleAction.
    ''' </summary>
    Public Sub RaiseActionCollection(ByRef TheActions As clsActionCollection) Implements IHost.RaiseActionCollection
    End Sub
End Class

''' <summary>
''' Its results are set by the tests: IsA decides A or B, Answer is what the value prompt returns,
''' and SeenValue records what GetABValue was given.
''' </summary>
Friend Class DoorHandler
    Inherits clsABOutputHandler
    Public IsA As Boolean
    ''' <summary>
    ''' "abc" ends up after the mode digit in AdditionalInformation; setting it to "cancelled" makes
    ''' CatchAddinfo return False.
    ''' </summary>
    Public Answer As String = "abc"
    Public SeenValue As String

    Protected Overrides Function GetABValue(ByRef ForAddInfo As String) As Boolean
        SeenValue = ForAddInfo
        Return IsA
    End Function
    Protected Overrides Function GetAddInfo(ByVal DefaultValue As String) As String
        Return Answer
    End Function
    Protected Overrides Function GetEventDescA() As String
        Return "Tür offen"
    End Function
    Protected Overrides Function GetEventDescB() As String
        Return "Tür zu"
    End Function
    Public Overrides ReadOnly Property PluginID() As Integer
        Get
            Return 7
        End Get
    End Property
    Public Overrides ReadOnly Property PluginName() As String
        Get
            Return "Tür"
        End Get
    End Property
End Class

Public Class ABOutputHandlerTests
    ''' <summary>
    ''' xUnit creates a new test class instance for each test, so every test starts with its own
    ''' host and handler.
    ''' </summary>
    Private Host As New RecordingHost
    Private Handler As New DoorHandler

    ''' <summary>
    ''' Runs the handler in Mode on A or B over Count actions with IDs 0 to Count - 1; returns the
    ''' IDs the host was asked to run.
    ''' </summary>
    Private Function Run(ByVal Mode As Integer, ByVal IsA As Boolean, ByVal Count As Integer) As Integer()
        Dim Actions As New clsActionCollection
        For QQ As Integer = 0 To Count - 1
            Actions.Add(New StrucAction With {.ActionID = QQ})
        Next
        Handler.LoadPlugin(Host)
        Handler.IsA = IsA
        ' Clearing the list makes the returned array hold only this run's IDs.
        Host.Executed.Clear()
        ' The mode digit goes in front of the value, for example Mode 3 gives "3C:\Temp".
        Handler.DoHandlingForActions(Actions, Mode & "C:\Temp")
        Return Host.Executed.ToArray()
    End Function

    <Fact>
    Public Sub Modes1And2RunTheFirstActionOrAllButTheFirst()
        Assert.Equal({0}, Run(1, False, 4))
        ' In mode 1, B runs only the first action and A runs all the others.
        Assert.Equal({1, 2, 3}, Run(1, True, 4))
        Assert.Equal({0}, Run(2, True, 4))
        Assert.Equal({1, 2, 3}, Run(2, False, 4))
    End Sub

    <Fact>
    Public Sub Modes3And4RunEveryOtherAction()
        ' Five actions, one-based positions 1, 3 and 5 are IDs 0, 2 and 4; positions 2 and 4 are
        ' IDs 1 and 3.
        Assert.Equal({0, 2, 4}, Run(3, False, 5))
        Assert.Equal({1, 3}, Run(3, True, 5))
        Assert.Equal({0, 2, 4}, Run(4, True, 5))
        Assert.Equal({1, 3}, Run(4, False, 5))
    End Sub

    <Fact>
    Public Sub AListOfOneActionRunsItOnlyWhereItIsTheFirstToRun()
        ' With one action, "all but the first" is empty. In mode 3 the single action is position
        ' 1, so it runs only on B.
        Assert.Empty(Run(1, True, 1))
        Assert.Equal({0}, Run(1, False, 1))
        Assert.Equal({0}, Run(3, False, 1))
        Assert.Empty(Run(3, True, 1))
    End Sub

    <Fact>
    Public Sub Modes5And6RunNothingAndTellWhetherToGoOn()
        Dim Actions As New clsActionCollection From {New StrucAction}
        Dim AddInfo As String = "5C:\Temp"
        Handler.LoadPlugin(Host)
        Handler.IsA = True
        Assert.True(Handler.DoHandlingForActions(Actions, AddInfo))
        ' The mode digit is stripped before the value reaches GetABValue.
        Assert.Equal("C:\Temp", Handler.SeenValue)
        ' The caller's string is left as it was passed in.
        Assert.Equal("5C:\Temp", AddInfo)
        ' Mode 6 goes on only on B, so on A it returns False.
        Assert.False(Handler.DoHandlingForActions(Actions, "6x"))
        Handler.IsA = False
        Assert.False(Handler.DoHandlingForActions(Actions, "5x"))
        Assert.True(Handler.DoHandlingForActions(Actions, "6x"))
        Assert.Empty(Host.Executed)
    End Sub

    ''' <summary>
    ''' -1 means the dialog never opened; Pick sets 0 when it opens with nothing checked.
    ''' </summary>
    Private OpenedWith As Integer = -1
    Private FirstChoice As String

    ''' <summary>
    ''' Answers the type dialog: notes which mode it opened with and its first choice, then picks
    ''' Mode, or cancels for 0.
    ''' </summary>
    Private Sub Pick(ByVal Mode As Integer)
        ' The timer is started before the modal CatchAddinfo call, so it answers the dialog while
        ' ShowDialog blocks.
        AnswerDialog(Of frmHandlerTypeAuswahl)(
            Sub(Dlg)
                OpenedWith = 0
                For QQ As Integer = 1 To 6
                    If Find(Of RadioButton)(Dlg, "rad" & QQ).Checked Then OpenedWith = QQ
                Next
                ' The first choice shows that the handler's A and B descriptions were put into the
                ' dialog texts.
                FirstChoice = Find(Of RadioButton)(Dlg, "rad1").Text
                If Mode = 0 Then
                    Click(Dlg, "Cancel_Button")
                Else
                    Find(Of RadioButton)(Dlg, "rad" & Mode).Checked = True
                    Click(Dlg, "OK_Button")
                End If
            End Sub)
    End Sub

    <Fact>
    Public Sub CatchAddinfoStoresThePickedModeBeforeTheValue()
        Dim TheHandler As New StrucOutputHandler
        Pick(3)
        Assert.True(Handler.CatchAddinfo(TheHandler, False))
        Assert.Equal("3abc", TheHandler.AdditionalInformation)
        ' A new setup (False) opens with no mode preselected.
        Assert.Equal(0, OpenedWith)
        Assert.Equal("Bei ""Tür zu"" nur die erste Aktion, bei ""Tür offen"" alle außer der ersten", FirstChoice)
    End Sub

    <Fact>
    Public Sub CatchAddinfoOnEditOpensWithTheStoredMode()
        Dim TheHandler As New StrucOutputHandler With {.AdditionalInformation = "4xyz"}
        Pick(2)
        Assert.True(Handler.CatchAddinfo(TheHandler, True))
        ' Editing "4xyz" opens with mode 4 checked, and the picked mode 2 replaces it.
        Assert.Equal(4, OpenedWith)
        Assert.Equal("2abc", TheHandler.AdditionalInformation)
    End Sub

    <Fact>
    Public Sub CancellingTheDialogOrTheValueLeavesTheHandlerAsItWas()
        Dim TheHandler As New StrucOutputHandler With {.AdditionalInformation = "1old"}
        Pick(0)
        Assert.False(Handler.CatchAddinfo(TheHandler, True))
        Handler.Answer = "cancelled"
        Pick(5)
        ' A cancelled value fails too, even though a mode was picked, and AdditionalInformation
        ' keeps "1old".
        Assert.False(Handler.CatchAddinfo(TheHandler, True))
        Assert.Equal("1old", TheHandler.AdditionalInformation)
    End Sub
End Class
