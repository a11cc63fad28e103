''' <summary>
''' Plugin kinds, each a distinct power of two except the zero default.
''' </summary>
Public Enum EnumPluginType As Integer
  NotDefinied = 0
  InputPlugin = 1
  OutputPlugin = 2
  OutputHandlingPlugin = 4
  SimplePlugin = 8
End Enum
