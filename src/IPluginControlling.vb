''' <summary>
''' Access to loaded plugins by numeric ID, with typed lists for all, input, output and
''' output-handling plugins, an existence check, and opening a plugin's options.
''' </summary>
Public Interface IPluginControlling
  Function GetPlugin(ByVal PluginID As Integer) As IPlugin
  Function GetPluginList() As PluginCollection
  Function GetOutputPluginList() As OutputPluginCollection
  Function GetInputPluginList() As InputPluginCollection
  Function GetOutputHandlingPluginList() As OutputHandlingPluginCollection
  Function OpenPluginOptions(ByVal PluginID As Integer) As Boolean
  Function PluginExists(ByVal PluginID As Integer) As Boolean
End Interface
