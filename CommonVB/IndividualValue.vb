''' <summary>
''' Holds two fixed product names and a shared, changeable product name defaulting to AirBack.
''' </summary>
Public Class IndividualValue
    '
    Public Const PRODUCT_NAME_FS As String = "Air Back 2 for File Server"
    Public Const PRODUCT_NAME_PS As String = "Air Back 2 Plus for Server"
    '
    Public Shared PRODUCT_NAME As String = "AirBack"
End Class
