''' <summary>
''' Does the host program's part: settings, banner and message window; an A/B handler that the
''' user sets up, whose actions go host -> controller -> posted message -> receiver -> banner.
''' </summary>
Module Program
    ''' <summary>
    ''' Shared by Main, which loads this controller and builds the action list from it, and by
    ''' MessageReceived, which turns a posted WParam back into an action name through the same
    ''' GetActionList.
    ''' </summary>
    Private Controller As New LightController
    ''' <summary>
    ''' Collects the names of the actions that have arrived so far, separated by commas; it starts
    ''' empty so the first name gets no separator.
    ''' </summary>
    Private Arrived As String = ""

    <STAThread()>
    Sub Main()
        ' Settings is created before the banner, the same order InfoTests keeps, because the
        ' banner reads its stored look from Settings and writes it back there.
        Settings = New clsSettingsManager(IO.Path.Combine(Application.StartupPath, "Settings.xml"))
        Info = New frmStandardInfo
        ' The receiver window must exist before Controller.LoadPlugin, because LoadPlugin runs
        ' NeuErkennen, which reads clsSendmessageReceiver.hWnd, and that property throws while no
        ' receiver exists.
        clsSendmessageReceiver.Initialisieren("X10 Beispiel")
        AddHandler clsSendmessageReceiver.MessageReceived, AddressOf MessageReceived

        ' With Output set to the controller, every action the handler hands to the host ends up as
        ' a message posted by LightController.ExecuteAction.
        Dim Host As New ExampleHost With {.Output = Controller}
        Controller.LoadPlugin(Host)
        Dim Handler As New FileHandler
        Handler.LoadPlugin(Host)

        ' CatchAddinfo with False asks for a new setup: first the mode dialog, then the file path.
        ' On success AdditionalInformation holds the mode digit followed by the path, for example
        ' "3C:\a.txt"; it returns False if either step is cancelled.
        Dim TheHandler As New StrucOutputHandler With {.PluginID = Handler.PluginID}
        If Handler.CatchAddinfo(TheHandler, False) Then
            Dim Actions As New clsActionCollection
            ' ActionID is the index into the controller's list, 0 to 3, and CatchAddinfo fills
            ' each action's Description with the name at that index.
            For QQ As Integer = 0 To Controller.GetActionList().Length - 1
                Dim Action As New StrucAction With {.PluginID = Controller.PluginID, .ActionID = QQ}
                Controller.CatchAddinfo(Action, False)
                Actions.Add(Action)
            Next
            ' With mode 3 and a missing file (B), actions 1 and 3 in one-based counting run, which
            ' are IDs 0 and 2 ("Licht an", "Rollo hoch"). Modes 5 and 6 run nothing and only
            ' decide GoOn.
            Dim GoOn As Boolean = Handler.DoHandlingForActions(Actions, TheHandler.AdditionalInformation)
            ' The True, True form keeps the banner up until InfoAusblenden is called, instead of
            ' hiding it after the display time.
            Info.Show(EnumInfowichtigkeit.Keine, "Weiter: " & If(GoOn, "Ja", "Nein"), True, True)
        End If

        ' The options window is the program's window; the posted messages arrive while it is open.
        Info.ShowOptions()
        ' Saving only after the options window closes keeps any position or look changed there.
        Settings.Save()
        clsSendmessageReceiver.DestroyWindow()
        Info.Destroy()
    End Sub

    Private Sub MessageReceived(ByRef m As Message)
        Const WM_COMMAND As Integer = &H111
        If m.Msg <> WM_COMMAND Then Exit Sub
        ' WParam carries the ActionID that LightController posted. For example, posting 0 and then
        ' 1 gives "Licht an, Licht aus".
        Arrived &= If(Arrived = "", "", ", ") & Controller.GetActionList()(m.WParam.ToInt32())
        Info.Show(EnumInfowichtigkeit.Keine, "Angekommen: " & Arrived, True, True)
    End Sub
End Module

''' <summary>
''' The host as plugins see it: it hands each action to the output plugin.
''' </summary>
Class ExampleHost
    Implements IHost
    ''' <summary>
    ''' Must be set before any action runs; while it is Nothing, ExecuteSingleAction throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Output As IOutput

    Public Sub ExecuteSingleAction(ByRef TheAction As StrucAction) Implements IHost.ExecuteSingleAction
        Output.ExecuteAction(TheAction.ActionID, TheAction.AdditionalInformation)
    End Sub
    Public Sub RaiseActionCollection(ByRef TheActions As clsActionCollection) Implements IHost.RaiseActionCollection
        ' Runs the actions one at a time in collection order, each through ExecuteSingleAction.
        For Each Action As StrucAction In TheActions
            ExecuteSingleAction(Action)
        Next
    End Sub
    Public Function GetVersion() As Version Implements IHost.GetVersion
        Return New Version(1, 0)
    End Function
    Public Sub EventRaised(ByRef TheEvent As StrucEvent) Implements IHost.EventRaised
    End Sub
    Public Function GetAdvancedController() As IAdvancedControlling Implements IHost.GetAdvancedController
        Return Nothing
    End Function
End Class

''' <summary>
''' A: the file exists, B: it doesn't.
''' </summary>
Class FileHandler
    Inherits clsABOutputHandler

    Protected Overrides Function GetABValue(ByRef ForAddInfo As String) As Boolean
        ' A when the file exists. An empty or invalid path makes File.Exists return False, so it
        ' counts as B.
        Return IO.File.Exists(ForAddInfo)
    End Function
    Protected Overrides Function GetAddInfo(ByVal DefaultValue As String) As String
        Dim Path As String = InputBox("Welche Datei soll geprüft werden?", "Datei", DefaultValue)
        ' InputBox returns "" on Cancel or on empty input, and "cancelled" is the answer that
        ' makes CatchAddinfo fail, as the tests show.
        Return If(Path = "", "cancelled", Path)
    End Function
    Protected Overrides Function GetEventDescA() As String
        Return "Datei existiert"
    End Function
    Protected Overrides Function GetEventDescB() As String
        Return "Datei fehlt"
    End Function
    Public Overrides ReadOnly Property PluginID() As Integer
        Get
            ' Must differ from the controller's 2, because a PluginCollection refuses a second
            ' plugin with the same ID.
            Return 1
        End Get
    End Property
    Public Overrides ReadOnly Property PluginName() As String
        Get
            Return "Datei vorhanden"
        End Get
    End Property
End Class

''' <summary>
''' Drives the application behind the message window: each action is posted as WM_COMMAND with
''' its ActionID.
''' </summary>
Class LightController
    Inherits clsApplicationController

    Protected Overrides Sub NeuErkennen()
        ' Points the controller at this program's own receiver window, so the posted actions come
        ' back to MessageReceived.
        Handle = clsSendmessageReceiver.hWnd
    End Sub
    Public Overrides Sub ExecuteAction(ByRef ActionID As Integer, ByRef AdditionalInformation As String)
        ' PostMessage returns at once; the message is handled only later, while the options window
        ' pumps messages.
        PostMessage(Handle, New IntPtr(WM_COMMAND), New IntPtr(ActionID), IntPtr.Zero)
    End Sub
    Public Overrides Function GetActionList() As String()
        Return {"Licht an", "Licht aus", "Rollo hoch", "Rollo runter"}
    End Function
    Public Overrides ReadOnly Property PluginID() As Integer
        Get
            Return 2
        End Get
    End Property
    Public Overrides ReadOnly Property PluginName() As String
        Get
            Return "Licht und Rollo"
        End Get
    End Property
End Class
