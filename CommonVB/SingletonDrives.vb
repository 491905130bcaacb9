' Keeps one shared list of usable drive root names, built when the class first loads and rebuilt
' on demand through doRefresh. GetDrives fills the list, keeping only roots that pass a 3000 ms
' existence check, don't start with A or B, aren't CD-ROM, no-root or unknown drives, and report
' ready. DriveNames and DriveNamesReverse copy that list into a new Collection each call. Failures
' are rewrapped as ApplicationException with the failing method's name appended.
Imports System
Imports System.IO
Imports System.Collections

Public Class SingletonDrives

    ''' <summary>
    ''' Created during type initialization, so the constructor's drive scan has run before
    ''' GetInstance can return.
    ''' </summary>
    Private Shared _singleton As SingletonDrives = New SingletonDrives()
    Private Shared _drivelist As Generic.List(Of String)

    ' create Singleton object and initialize the drive list
    Private Sub New()
        Try
            GetDrives()
        Catch ex As Exception
            ' Only the message and this method's name are kept; the original exception is not
            ' attached as an inner exception.
            Throw (New ApplicationException(ex.Message & vbCrLf & Reflection.MethodInfo.GetCurrentMethod().Name))
        End Try
    End Sub

    ' return Singleton object
    Public Shared Function GetInstance() As SingletonDrives
        Return _singleton
    End Function

    ' refresh drive list
    Public Sub doRefresh()
        ' The list is shared, so every caller sees the refreshed names.
        _singleton.GetDrives()
    End Sub

    ' return list of the drive names
    Public Function DriveNames() As Collection
        Dim i As Integer
        Dim list As Collection = New Collection()

        For i = 0 To _drivelist.Count - 1
            list.Add(_drivelist(i))
        Next

        Return list
    End Function

    ' return list of the drive names in reverse
    Public Function DriveNamesReverse() As Collection
        Dim i As Integer
        Dim list As Collection = New Collection()

        ' Walks from the last index down, so C:\, D:\ come out as D:\, C:\.
        For i = _drivelist.Count - 1 To 0 Step -1
            list.Add(_drivelist(i))
        Next

        Return list
    End Function

    Private Sub GetDrives()
        Try
            ' find information form Drives
            If (_drivelist Is Nothing) Then
                _drivelist = New Generic.List(Of String)
            Else
                ' Clearing in place keeps the same list object across refreshes.
                _drivelist.Clear()
            End If

            '# ドライブ一覧取得
            Dim drivenamearr() As String = Nothing
            For Each drv As DriveInfo In DriveInfo.GetDrives()
                If drivenamearr Is Nothing Then
                    ReDim Preserve drivenamearr(0)
                Else
                    ' Grows the array by one per drive: length n becomes n+1, and the name goes
                    ' into the last slot.
                    ReDim Preserve drivenamearr(drivenamearr.Length)
                End If
                drivenamearr(drivenamearr.Length - 1) = drv.Name
            Next
            Dim drvinfo As DriveInfo
            For i As Integer = 0 To drivenamearr.Length - 1
                '# LIMIT 3000ms
                If CommonFunc.directoryExistsWithTimeout(drivenamearr(i), 3000) = True Then
                    drvinfo = New DriveInfo(drivenamearr(i))
                    ' The letter test reads the root string, so "A:\" is dropped whatever its
                    ' drive type.
                    If ((Not (drvinfo.Name.StartsWith("A") Or drvinfo.Name.StartsWith("B"))) _
                                        AndAlso (Not (drvinfo.DriveType = DriveType.CDRom Or drvinfo.DriveType = DriveType.NoRootDirectory Or drvinfo.DriveType = DriveType.Unknown))) _
                        AndAlso (Not (drvinfo.RootDirectory Is Nothing)) AndAlso (drvinfo.IsReady = True) Then
                        _drivelist.Add(drvinfo.Name)
                    End If
                End If
            Next
        Catch ex As Exception
            Throw (New ApplicationException(ex.Message & vbCrLf & Reflection.MethodInfo.GetCurrentMethod().Name))
        End Try
    End Sub

End Class
