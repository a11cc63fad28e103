''' <summary>
''' Basisklasse für alle AB-OutputHandler.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class clsABOutputHandler

    Implements X10Interfaces.IOutputHandling

    '############################################
    '##--ZUGRIFF AUF DEN HOST--##
    '############################################

    ''' <summary>
    ''' Die Instanz des Hosts die an LoadPlugin gegeben wird.
    ''' Ist genauso, als würdest du innerhalb der Hauptanwendung
    ''' auf frmMain zugreifen.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Shared TheHost As IHost

    '############################################
    '##--EXECUTEACTION--##
    '############################################

    ''' <summary>
    ''' Wird aufgerufen um herauszufinden, ob "A" oder "B" zutrifft.
    ''' </summary>
    ''' <param name="ForAddInfo">Rückgabeparameter - enthält später den Wert der als Addinfo gespeichert werden soll.</param>
    ''' <returns>True, falls A, False falls B</returns>
    ''' <remarks></remarks>
    Protected MustOverride Function GetABValue(ByRef ForAddInfo As String) As Boolean

    '############################################
    '##--CATCHADDINFO--##
    '############################################

    ''' <summary>
    ''' Wird aufgerufen um die AdditionalInformation zu bekommen (Beispiel: der Pfad des zu startenden Programms.
    ''' </summary>
    ''' <param name="DefaultValue">Ein Standardwert, sofern nötig.
    ''' Wird leer gelassen, wenn das Wort "cancelled" als Wert übergeben wird, bricht CatchAddinfo ab.</param>
    ''' <returns>Die vom User eingegebene Äddinfo</returns>
    ''' <remarks>Die Rückgabe muss NUR den Wert für die Addinfo enthalten und darf KEINESFALLS das $A oder $B
    ''' oder dergleichen enthalten. Diese Zeichen sind ausschließlich zur internen Unterscheidung. Intern wird
    ''' das $A/$B in jedem Fall vorangestellt.</remarks>
    Protected MustOverride Function GetAddInfo(ByVal DefaultValue As String) As String

    ''' <summary>
    ''' Both texts are handed to the type selection dialog in CatchAddinfo as the descriptions of A
    ''' and B.
    ''' </summary>
    Protected MustOverride Function GetEventDescA() As String
    Protected MustOverride Function GetEventDescB() As String

    '############################################
    '##--RESTLICHE PUNKTE--##
    '############################################

    Public Overridable ReadOnly Property HasOptionWindow() As Boolean Implements IPlugin.HasOptionWindow
        Get
            Return False
        End Get
    End Property

    Public MustOverride ReadOnly Property PluginID() As Integer Implements IPlugin.PluginID


    Public MustOverride ReadOnly Property PluginName() As String Implements IPlugin.PluginName

    Public Overridable ReadOnly Property PluginType() As EnumPluginType Implements IPlugin.PluginType
        Get
            Return EnumPluginType.OutputHandlingPlugin
        End Get
    End Property

    Public Function DoHandlingForActions(ByRef ActionList As clsActionCollection, ByRef AdditionalInformation As String) _
   As Boolean Implements IOutputHandling.DoHandlingForActions

        Dim ResultAB As Boolean
        Dim Bedingtheit As Integer
        Dim ForAddInfo As String

        ' AdditionalInformation is the mode digit followed by the value for GetABValue, e.g.
        ' "3C:\Temp" gives mode 3 and "C:\Temp". An empty string makes Substring(1) throw, and a
        ' non-digit first character makes CInt throw.
        ForAddInfo = AdditionalInformation.Substring(1)
        ResultAB = GetABValue(ForAddInfo)
        Bedingtheit = CInt(AdditionalInformation.Substring(0, 1))
        ' GetABValue may change ForAddInfo by reference, so the string is rebuilt with the mode
        ' digit kept in front of the new value.
        AdditionalInformation = CStr(Bedingtheit) & ForAddInfo


        'Mal sehen ob der Befehl überhaupt ausgelöst werden soll - welche Aktionen die Leuchten jetzt machen sollen, ist jetzt auch klar.
        'Nur mehr an die Eingabe weitergeben
        Select Case Bedingtheit
            Case 1, 2   'Bei 1=Alle und Funktion am selben Adr., bei 2 alle anderen & aus
                ' Mode 1 with B, or mode 2 with A, runs only the first action. Every other case
                ' runs all actions except the first.
                If (Bedingtheit = 1 And ResultAB = False) OrElse (Bedingtheit = 2 And ResultAB = True) Then
                    'A ist dran und B darf -> Den ersten ausführen, aber nur den, alle anderen nicht schalten
                    TheHost.ExecuteSingleAction(ActionList(0))
                Else
                    'A ist dran, B ist momentan aus, also: mach die Befehle aller Anderen
                    'A ist an und B muss ausgeschaltet werden -> Den ersten NICHT, alle anderen aber schon
                    'Oder: A soll aus bleiben und B ausschalten
                    If ActionList.Count = 1 Then Return True   'Sollte nicht vorkommen
                    For QQ As Integer = 1 To ActionList.Count - 1
                        TheHost.ExecuteSingleAction(ActionList(QQ))
                    Next

                End If
            Case 3, 4   'Bei 3=A, bei 4=B, also "Abstimmung"
                'A ist dran und es wird an A was geschaltet, oder B ist dran und es wird an B was geschaltet
                'oder: A ist dran und es wird an B was geschaltet, oder B ist dran und es wird an A was geschaltet
                Dim Beginn As Integer = CInt(IIf(Bedingtheit = 3 And ResultAB = False OrElse Bedingtheit = 4 And ResultAB = True, 0, 1))
                ' A single action runs only when Beginn is 0.
                If ActionList.Count = 1 Then
                    If Beginn = 0 Then TheHost.ExecuteSingleAction(ActionList(0))
                    Return True 'Das sollte nicht passieren...
                End If
                ' Step 2 splits the list by position. With five actions, Beginn 0 runs 0, 2 and 4,
                ' and Beginn 1 runs 1 and 3. Mode 3 with B, or mode 4 with A, starts at 0.
                For QQ As Integer = Beginn To ActionList.Count - 1 Step 2
                    TheHost.ExecuteSingleAction(ActionList(QQ))
                Next

            ' Modes 5 and 6 run no actions. The return value alone tells the caller whether to go
            ' on, and mode 6 inverts the A/B result.
            Case 5 'Addinfo abfragen, existiert schon! Wenn bis hier, dann IMMER True
                Return ResultAB
            Case 6
                Return Not ResultAB
        End Select

        ' Any other mode runs nothing and returns True.
        Return True

    End Function

    Public Overridable Sub ShowOptions() Implements IPlugin.ShowOptions
    End Sub

    ''' <summary>
    ''' TheHost is Shared, so the last LoadPlugin of any subclass replaces it for all of them, and
    ''' one UnloadPlugin clears it for all.
    ''' </summary>
    Public Sub LoadPlugin(ByRef mHost As IHost) Implements IPlugin.LoadPlugin
        TheHost = mHost
    End Sub

    Public Sub UnloadPlugin() Implements IPlugin.UnloadPlugin
        TheHost = Nothing
    End Sub

    Public Function CatchAddinfo(ByRef TheOutputHandler As StrucOutputHandler, ByVal IsEdit As Boolean) As Boolean Implements IOutputHandling.CatchAddinfo
        Dim ReturnValue As String

        'erzeuge Konfigwindow, Zuordnung und return "Cancelled", falls gewünscht
        Dim TypeSelection As New frmHandlerTypeAuswahl

        Dim Result As Integer
        If IsEdit Then
            ' On edit, the stored mode digit preselects the dialog. A new handler passes 0.
            Result = TypeSelection.ShowDlg(GetEventDescA, GetEventDescB, CInt(TheOutputHandler.AdditionalInformation.Substring(0, 1)))
        Else
            Result = TypeSelection.ShowDlg(GetEventDescA, GetEventDescB, 0)
        End If

        ' A result of 0 means the dialog was cancelled. Any other value is the chosen mode.
        If Result = 0 Then
            'der Dialog wurde abgebrochen
            Return False
        Else
            ' The value prompt always starts empty, even when editing.
            ReturnValue = GetAddInfo("")
            ' Only the exact lowercase text "cancelled" aborts, and the handler is then left
            ' unchanged.
            If ReturnValue = "cancelled" Then
                Return False
            End If
            ' The mode is written as its decimal text in front of the value, e.g. mode 3 and "abc"
            ' give "3abc". DoHandlingForActions reads just one character, so the mode has to stay
            ' a single digit.
            TheOutputHandler.AdditionalInformation = Result & ReturnValue
            Return True
        End If
    End Function  '############################################
End Class
