''' <summary>
''' テストごとの作業フォルダ (終了時に削除)
''' </summary>
Public Class TestFolder
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own temp folder named "ut_" plus a hyphenless GUID.
    ''' </summary>
    Public ReadOnly Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "ut_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Path)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The existence check lets Dispose run again harmlessly, and True deletes contents too.
        If Directory.Exists(Path) Then Directory.Delete(Path, True)
    End Sub
End Class
