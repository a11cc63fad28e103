' Contract for managing definitions: reading them by index or as a whole list, adding, updating,
' saving with or without asking, and opening edit dialogs. A separate list holds inactive
' definitions. AddDefinition returns an Integer and can also activate the new entry in the list.
Imports System.Collections.ObjectModel

Public Interface IDefinitionControlling
  Function GetDefinition(ByVal DefIndex As Integer) As StrucDefinition
  Function GetDefinitionList() As Collection(Of StrucDefinition)
  Sub UpdateDefinitionList()
  Sub UpdateSingleDefInList(ByVal DefIndex As Integer)
  Sub AddLatestToList()
  Sub SaveDefinitionList()
  Sub SaveDefinitionListAndAsk()
  Sub CheckDefinitionListHasChanged()
  Function AddDefinition(ByRef TheDef As StrucDefinition, ByVal ActivateItInList As Boolean) As Integer
  Sub ShowEditDefinitionDialog(ByVal DefIndex As Integer)
  Sub ShowAddDefDialog()
  Function GetDefinitionWithoutInput() As StrucDefinition
  Function GetOutputHandlerOnly() As StrucDefinition
  Function GetOutputHandlerOnly(ByVal DefaultHandler As StrucOutputHandler) As StrucDefinition
  Function GetInactiveDefinition(ByVal Index As Integer) As StrucDefinition
  Function GetInactiveDefinitionList() As Collection(Of StrucDefinition)
End Interface
