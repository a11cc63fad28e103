''' <summary>
''' Input plugin: lists its events, fills extra event information when adding or editing, and is
''' told of definition-list loads and clears.
''' </summary>
Public Interface IInput
  Inherits IPlugin
  Function GetEventList() As String()
  Function CatchAddinfo(ByRef TheEvent As StrucEvent, ByVal IsEdit As Boolean) As Boolean
  Sub DefinitionListCleared()
  Sub EventLoadedToDefinitionList(ByRef TheEvent As StrucEvent)
End Interface
