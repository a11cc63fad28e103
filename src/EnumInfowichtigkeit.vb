''' <summary>
''' Info importance levels; a message shows only if its level reaches the configured threshold.
''' </summary>
Public Enum EnumInfowichtigkeit As Integer
  Keine = 10
  NurSchwereFehler = 8
  NurFehler = 6
  NurWichtiges = 5
  NurWichigeBestätigungen = 4
  NurBestätigungen = 2
  Alle = 0
End Enum
