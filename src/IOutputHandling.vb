''' <summary>
''' Plugin that processes a whole action collection with extra information, returning a Boolean, and
''' fills handler details.
''' </summary>
Public Interface IOutputHandling
  Inherits IPlugin
  Function DoHandlingForActions(ByRef ActionList As clsActionCollection, ByRef AdditionalInformation As String) As Boolean
  Function CatchAddinfo(ByRef TheOutputHandler As StrucOutputHandler, ByVal IsEdit As Boolean) As Boolean
End Interface
