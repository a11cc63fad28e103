''' <summary>
''' Host-side definition-list contract: conditional saving, opening a list from a path, folder
''' lookups and selecting an entry by index.
''' </summary>
Public Interface IDefinitionListControlling
  Sub SaveIfNeeded()
  Sub SaveIfNeededAndAsk()
  Sub OpenDefinitionList(ByVal DefPath As String)
  Function GetAppPath() As String
  Function GetSettingsFolder() As String
  Sub ActionAusführungAbbrechen()
  Sub SelectDefInList(ByVal Index As Integer)
End Interface
