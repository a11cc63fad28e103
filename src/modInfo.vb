' Holds the program-wide IInfo instance in a module so any code can reach it.
Option Strict On
Public Module modInfo
  Public Info As IInfo
End Module
