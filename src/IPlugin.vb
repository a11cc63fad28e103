''' <summary>
''' Base plugin contract: ID, name, type and option-window flag, with LoadPlugin receiving the host,
''' plus unload and options calls.
''' </summary>
Public Interface IPlugin
  ReadOnly Property HasOptionWindow() As Boolean
  ReadOnly Property PluginID() As Integer
  ReadOnly Property PluginName() As String
  ReadOnly Property PluginType() As EnumPluginType
  Sub LoadPlugin(ByRef mHost As IHost)
  Sub UnloadPlugin()
  Sub ShowOptions()
End Interface
