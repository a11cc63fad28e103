''' <summary>
''' What a plugin receives in LoadPlugin: the host version, event reporting, an advanced controller,
''' and execution of single actions or action collections.
''' </summary>
Public Interface IHost
  Function GetVersion() As Version
  Sub EventRaised(ByRef TheEvent As StrucEvent)
  Function GetAdvancedController() As IAdvancedControlling
  Sub ExecuteSingleAction(ByRef TheAction As StrucAction)
  Sub RaiseActionCollection(ByRef TheActions As clsActionCollection)
End Interface
