''' <summary>
''' What the host hands a plugin through GetAdvancedController: program, plugin, definition and
''' definition list control in one.
''' </summary>
Public Interface IAdvancedControlling
  Inherits IProgramControlling, IPluginControlling, IDefinitionControlling, IDefinitionListControlling
End Interface
