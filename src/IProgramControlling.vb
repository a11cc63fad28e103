''' <summary>
''' Program-wide services: the main window's handle and form, showing or hiding that window, error
''' reporting with extra text, string settings stored by name with an optional default, message
''' pumping, and Invoke overloads that run a delegate with optional arguments and return an Object.
''' </summary>
Public Interface IProgramControlling
  Function GetMainWindowsHandle() As IntPtr
  Function GetMainWindow() As System.Windows.Forms.Form
  Sub RaiseError(ByVal Ex As Exception, ByVal AddInf As String)
  Sub SaveSetting(ByVal SettingName As String, ByVal SettingValue As String)
  Function GetSetting(ByVal SettingName As String) As String
  Function GetSettingWithDefault(ByVal SettingName As String, ByVal DefaultValue As String) As String
  Sub DoEvents()
  Function Invoke(ByVal method As [Delegate], ByVal ParamArray args() As Object) As Object
  Function Invoke(ByVal method As [Delegate]) As Object
  ReadOnly Property InstanceID() As Integer
  Sub ShowMainWindow()
  Sub HideMainWindow()
  Sub ShowHideMainWindow()
End Interface
