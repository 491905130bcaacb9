' Process-wide mode flag and resource manager, switched by startup when a resource file exists.
Option Strict On
Option Explicit On
Imports System.Resources
Imports System.IO.IsolatedStorage
Module modCommon
    Public Enum enmModeProg As Integer
        AirBack = 0
        LBFileBackup
    End Enum
    Public _eModeProg As enmModeProg = enmModeProg.AirBack
    Public _rm As System.Resources.ResourceManager = Nothing
End Module
