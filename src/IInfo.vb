''' <summary>
''' Contract for the on-screen info display: showing text filtered by importance, hiding it, and
''' setting display duration and threshold, plus options and teardown.
''' </summary>
Public Interface IInfo
  Sub Show(ByVal xWichtigkeit As EnumInfowichtigkeit, ByVal Text As String)
  Sub Show(ByVal xWichtigkeit As EnumInfowichtigkeit, ByVal Text As String, ByVal AutoHide As Boolean, ByVal DirectShow As Boolean)
  Sub InfoAusblenden()
  Property AnzeigeDauer() As Integer
  Property InfoWichtigkeit() As EnumInfowichtigkeit
  Sub Destroy()
  Sub ShowOptions()
End Interface
