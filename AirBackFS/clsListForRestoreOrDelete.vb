''' <summary>
''' Holds a list of strings, created empty by the constructor and emptied in place by Clear. Dispose
''' sets the list to Nothing, so Clear must not be called after Dispose; repeated Dispose calls
''' change nothing further.
''' </summary>
Public Class clsListForRestoreOrDelete
    Implements IDisposable
    Friend list As List(Of String)

#Region "IDisposable Support"
    Private disposedValue As Boolean ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            list = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
    Sub New()
        disposedValue = False
        list = New List(Of String)
    End Sub
    Friend Sub Clear()
        list.Clear()
    End Sub

End Class
