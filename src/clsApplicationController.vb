''' <summary>
''' Base for output plugins that drive another application. Subclasses supply the action names and
''' ExecuteAction, and can post window messages to it.
''' </summary>
Public MustInherit Class clsApplicationController

    Implements IOutput

    '############################################################
    '## KÖNNEN VOM USER ÜBERSCHRIEBEN WERDEN - FALLS NÖTIG
    '############################################################

    ''' <summary>
    ''' Bereinigen z.B. irgendwelche Listen bei AC
    ''' </summary>
    ''' <remarks></remarks>
    Protected MustOverride Sub NeuErkennen()

    ''' <summary>
    ''' Hier tragen wir die Nachricht an die Zielapplikation ein
    ''' </summary>
    ''' <remarks></remarks>
    Protected Const WM_COMMAND As Integer = &H111
    ''' <summary>
    ''' PostMessage queues the message and returns without waiting for the target. All parameters
    ''' are IntPtr, so WM_COMMAND has to be passed as New IntPtr(WM_COMMAND).
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll")> Protected Shared Function PostMessage( _
              ByVal hwnd As IntPtr, ByVal wMsg As IntPtr, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' The window to post to. It stays IntPtr.Zero until a subclass sets it.
    ''' </summary>
    Protected Handle As IntPtr


    '############################################################
    '## MÜSSEN VOM USER ÜBERSCHRIEBEN WERDEN
    '############################################################

    Public MustOverride Sub ExecuteAction(ByRef ActionID As Integer, ByRef AdditionalInformation As String) Implements IOutput.ExecuteAction

    ''' <summary>
    ''' Wird aufgerufen, wenn eine Action hinzugefügt wird um eine Beschreibung zu erzeugen ODER die AddInformation
    ''' zu bearbeiten. Dazu kann von der Eigenschaft Action.ActionID (identisch mit der Rückgabe von GetActionList) und
    ''' Action.AdditionalInformation Gebrauch gemacht werden
    ''' </summary>
    ''' <param name="IsEdit">True, wenn action bearbeitet wird, False, wenn Action neu ist</param>
    ''' <returns>True oder False, je nachdem ob teilgenommen wurde</returns>
    ''' <remarks>Kann überschrieben werden um weitere Möglichkeiten zu geben.</remarks>
    Public Overridable Function CatchAddinfo(ByRef TheAction As StrucAction, ByVal IsEdit As Boolean) As Boolean Implements IOutput.CatchAddinfo
        'Im Grunde wird einfach die Standardbeschreibung als Beschreibung übernommen.
        TheAction.Description = GetActionList()(TheAction.ActionID)

        ' This returns True for new and edited actions alike. The description was replaced by the
        ' GetActionList entry at ActionID, so ActionID has to be a zero-based index into that
        ' array.
        Return True
    End Function

    ''' <summary>
    ''' Eine Liste der vom Plugin unterstützten Actions.
    ''' </summary>
    ''' <returns>Actions</returns>
    ''' <remarks></remarks>
    Public MustOverride Function GetActionList() As String() Implements IOutput.GetActionList


    '############################################################
    '## restliche Eigenschaften
    '############################################################

    ''' <summary>
    ''' Wird aufgerufen um herauszufinden, ob der Konfigurationsdialog angezeigt werden kann.
    ''' </summary>
    ''' <value>True oder False</value>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property HasOptionWindow() As Boolean Implements IPlugin.HasOptionWindow
        Get
            Return False
        End Get
    End Property

    Public MustOverride ReadOnly Property PluginID() As Integer Implements IPlugin.PluginID
    Public MustOverride ReadOnly Property PluginName() As String Implements IPlugin.PluginName


    Public Overridable ReadOnly Property PluginType() As EnumPluginType Implements IPlugin.PluginType
        Get
            Return EnumPluginType.OutputPlugin
        End Get
    End Property


    '############################################################
    '## FIXED
    '############################################################

    ''' <summary>
    ''' Zeigt Optionenfenster an
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub ShowOptions() Implements IPlugin.ShowOptions
    End Sub

    ''' <summary>
    ''' The host is not stored here. LoadPlugin only runs NeuErkennen, so a subclass that needs the
    ''' host has to override this.
    ''' </summary>
    Public Overridable Sub LoadPlugin(ByRef mHost As IHost) Implements IPlugin.LoadPlugin
        NeuErkennen()
    End Sub

    Public Overridable Sub UnloadPlugin() Implements IPlugin.UnloadPlugin
    End Sub


End Class
