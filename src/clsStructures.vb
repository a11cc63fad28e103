''' <summary>
''' Speichert ein Event ab. Hat darüber hinaus Methoden um es mit anderen Events zu vergleichen.
''' </summary>
''' <remarks></remarks>
<Serializable()> Public Class StrucEvent
    ''' <summary>
    ''' Together with EventID, this identifies which plugin event a definition reacts to.
    ''' </summary>
    Public PluginID As Integer
    Public EventID As Integer
    Public AdditionalInformation As String
    Public Description As String

    ''' <summary>
    ''' Diese Value sollte normalerweise immer auf False gesetzt sein.
    ''' Durch sie kann die Eigenschaft AdditionalInformation ignoriert werden
    ''' und das selbe Event ausgeführt werden, egal was bei der AddInfo einlangt.
    ''' </summary>
    ''' <remarks></remarks>
    Public DontCompareAddInfo As Boolean

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Only this constructor sets DontCompareAddInfo. All the others leave it False, so
    ''' AdditionalInformation takes part in comparisons.
    ''' </summary>
    Public Sub New(ByVal NewPluginID As Integer, ByVal NewEventID As Integer)
        PluginID = NewPluginID
        EventID = NewEventID
        DontCompareAddInfo = True
    End Sub
    Public Sub New(ByVal NewPluginID As Integer, ByVal NewEventID As Integer, ByVal NewAdditionalInfo As String)
        PluginID = NewPluginID
        EventID = NewEventID
        AdditionalInformation = NewAdditionalInfo
    End Sub

    Public Sub New(ByVal NewPluginID As Integer, ByVal NewEventID As Integer, ByVal NewAdditionalInfo As String, ByVal NewDescription As String)
        PluginID = NewPluginID
        EventID = NewEventID
        AdditionalInformation = NewAdditionalInfo
        Description = NewDescription
    End Sub

    Public Sub New(ByVal NewPluginID As Integer, ByVal NewEventID As Integer, ByVal NewAdditionalInfo As String, ByVal NewDescription As String, ByVal NewDontCompareAddInfo As Boolean)
        PluginID = NewPluginID
        EventID = NewEventID
        AdditionalInformation = NewAdditionalInfo
        Description = NewDescription
        DontCompareAddInfo = NewDontCompareAddInfo
    End Sub

    ''' <summary>
    ''' This is a shallow copy, but every field is a value type or an immutable string, so the clone
    ''' can be changed without affecting the original.
    ''' </summary>
    Public Function Clone() As StrucEvent
        Return CType(MemberwiseClone(), StrucEvent)
    End Function

End Class
<Serializable()> Public Class StrucAction
    Public PluginID As Integer
    Public ActionID As Integer
    Public AdditionalInformation As String
    Public Description As String

    ''' <summary>
    ''' A member copy, as in StrucEvent. Strings and integers make the clone independent of the
    ''' original.
    ''' </summary>
    Public Function Clone() As StrucAction
        Return CType(MemberwiseClone(), StrucAction)
    End Function
End Class

Public Class clsActionCollection
    Inherits ObjectModel.Collection(Of StrucAction)

    ''' <summary>
    ''' Each action is cloned on its own, so editing a copy's actions never changes the original
    ''' list.
    ''' </summary>
    Public Function Clone() As clsActionCollection
        Dim NewCollection As New clsActionCollection
        For Each Action As StrucAction In Me
            NewCollection.Add(Action.Clone)
        Next
        Return NewCollection
    End Function
End Class

<Serializable()> Public Class StrucOutputHandler
    Public PluginID As Integer
    ''' <summary>
    ''' For handlers built on clsABOutputHandler, this holds the mode digit followed by the
    ''' handler's value. For example, mode 3 and value "abc" gives "3abc".
    ''' </summary>
    Public AdditionalInformation As String
    Public Function Clone() As StrucOutputHandler
        Return CType(MemberwiseClone(), StrucOutputHandler)
    End Function
End Class

Public Structure StrucPluginInformation
    Public PluginID As Integer
    Public PluginType As EnumPluginType
    Public PluginName As String
    Public HasOptionWindow As Boolean
    ''' <summary>
    ''' Copies the four plugin properties into a value that stays unchanged even if the plugin is
    ''' unloaded later.
    ''' </summary>
    Public Shared Function GetInfo(ByVal FromPlugin As IPlugin) As StrucPluginInformation
        Dim TheInfo As StrucPluginInformation
        TheInfo.PluginID = FromPlugin.PluginID
        TheInfo.PluginName = FromPlugin.PluginName
        TheInfo.PluginType = FromPlugin.PluginType
        TheInfo.HasOptionWindow = FromPlugin.HasOptionWindow
        Return TheInfo
    End Function
End Structure

Public Class StrucDefinition
    Public Input As StrucEvent
    Public Output As clsActionCollection
    Public OutputHandler As StrucOutputHandler

    Public Sub New()

    End Sub
    Public Sub New(ByVal xInput As StrucEvent, ByVal xOutput As clsActionCollection, ByVal xOutputHandler As StrucOutputHandler)
        Input = xInput
        Output = xOutput
        OutputHandler = xOutputHandler
    End Sub
    ''' <summary>
    ''' Input and Output must be set, because both are cloned unconditionally. OutputHandler is
    ''' optional and stays Nothing in the copy.
    ''' </summary>
    Public Function Clone() As StrucDefinition
        If OutputHandler Is Nothing Then
            Return New StrucDefinition(Input.Clone, _
                                                  Output.Clone, _
                                                  Nothing)
        Else
            Return New StrucDefinition(Input.Clone, _
                                                Output.Clone, _
                                                OutputHandler.Clone)
        End If

    End Function
End Class
