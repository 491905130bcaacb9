''' <summary>
''' Contract for copying support files to a directory, given an ini file and a date range.
''' </summary>
Public Interface InterfaceSupportFileCollector
    Function CopySupportFiles(ByVal dstDir As String, ByVal iniFile As String, ByVal dtFrom As DateTime, ByVal dtTo As DateTime) As Boolean
End Interface
