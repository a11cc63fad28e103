''' <summary>
''' Four keyed collections store plugins under the PluginID each item reports, so a plugin can be
''' looked up by its number. Adding a second item whose ID is already present makes KeyedCollection
''' throw an ArgumentException. The classes differ only in the plugin interface they accept.
''' </summary>
Public Class InputPluginCollection
    Inherits ObjectModel.KeyedCollection(Of Integer, IInput)
    Protected Overrides Function GetKeyForItem(ByVal item As X10Interfaces.IInput) As Integer
        Return item.PluginID
    End Function
End Class


Public Class OutputPluginCollection
    Inherits ObjectModel.KeyedCollection(Of Integer, IOutput)
    Protected Overrides Function GetKeyForItem(ByVal item As X10Interfaces.IOutput) As Integer
        Return item.PluginID
    End Function
End Class

Public Class OutputHandlingPluginCollection
    Inherits ObjectModel.KeyedCollection(Of Integer, IOutputHandling)
    Protected Overrides Function GetKeyForItem(ByVal item As X10Interfaces.IOutputHandling) As Integer
        Return item.PluginID
    End Function
End Class

Public Class PluginCollection
    Inherits ObjectModel.KeyedCollection(Of Integer, IPlugin)
    Protected Overrides Function GetKeyForItem(ByVal item As X10Interfaces.IPlugin) As Integer
        Return item.PluginID
    End Function
End Class
