''' <summary>
''' Holds a shared resource manager and the program mode, AirBack by default.
''' </summary>
Module modCommon
    Public _rm As System.Resources.ResourceManager = Nothing
    Enum enmModeProg
        AirBack
        LBFileBackup
    End Enum
    Public _eModeProg As enmModeProg = modCommon.enmModeProg.AirBack
End Module
