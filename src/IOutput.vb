''' <summary>
''' Output plugin: lists its actions, executes one by ID with extra information, and fills action
''' details.
''' </summary>
Public Interface IOutput
  Inherits IPlugin
  Function GetActionList() As String()
  Sub ExecuteAction(ByRef ActionID As Integer, ByRef AdditionalInformation As String)
  Function CatchAddinfo(ByRef TheAction As StrucAction, ByVal IsEdit As Boolean) As Boolean
End Interface
