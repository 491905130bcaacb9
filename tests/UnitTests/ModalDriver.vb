' 画面を開くテストが同時に走らないよう、テストは一つずつ実行する (WinForms の画面とメッセージ処理は一つ)
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テスト中に開くモーダル画面を操作する。MessageBox は本文を記録して閉じ、それ以外の画面は handler に渡す
''' </summary>
Public Class ModalDriver
    Implements IDisposable

    ''' <summary>
    ''' Message box texts, in the order the timer finds them.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly _handler As Action(Of Form)
    ''' <summary>
    ''' A WinForms timer, so Tick runs on the UI thread every 100 ms, including while a modal dialog
    ''' is open.
    ''' </summary>
    Private WithEvents _timer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' 開いた画面は最後に破棄する (Mono では破棄されずに残った画面のファイナライザーが、破棄済みの親を再レイアウトして落ちる)
    ''' </summary>
    Private ReadOnly _seen As New List(Of Form)
    ''' <summary>
    ''' Forms whose handler is queued or still running.
    ''' </summary>
    Private ReadOnly _busy As New List(Of Form)


    ''' <summary>
    ''' The timer starts at once, so the driver must exist before the code opens its first modal
    ''' dialog.
    ''' </summary>
    Public Sub New(Optional ByVal handler As Action(Of Form) = Nothing)
        _handler = handler
        _timer.Start()
    End Sub

    Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        ' Takes a snapshot, because closing a form during the loop changes OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible Then Continue For
            If Not _seen.Contains(f) Then _seen.Add(f)
            If f.GetType.Name = "MessageBoxForm" Then
                ' The text is read from a private field of the message box form.
                Messages.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                ' Setting DialogResult closes the modal message box.
                f.DialogResult = DialogResult.OK
            ElseIf _handler IsNot Nothing AndAlso Not _busy.Contains(f) Then
                ' 画面を開く操作は Tick の外で行う（Tick の中で開いたモーダルの間はタイマーが止まる）。
                ' handler がメッセージを出している間は、同じ画面の handler をもう一度呼ばない
                Dim target As Form = f
                _busy.Add(f)
                ' Posting the handler lets Tick return first, so the timer keeps running while the
                ' handler opens further dialogs.
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        _handler(target)
                                                    Finally
                                                        _busy.Remove(target)
                                                    End Try
                                                End Sub))
            End If
        Next
    End Sub

    ''' <summary>名前でコントロールを探す（デザイナーのコントロールは Friend）</summary>
    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' The search is recursive and takes the first match; a missing name throws an
        ' IndexOutOfRangeException.
        Return DirectCast(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>条件が満たされるまで画面のメッセージを処理しながら待つ (10 秒まで)</summary>
    Public Shared Sub WaitFor(ByVal cond As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(10)
        Do Until cond() OrElse Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        ' Fails the test if the condition was still false when the 10 seconds ran out.
        Assert.True(cond())
    End Sub

    Public Shared Function IsOpen(Of T As Form)() As Boolean
        ' True only when a visible form of type T is open.
        Return Application.OpenForms.OfType(Of T).Any(Function(f) f.Visible)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is stopped first so that no Tick runs while the seen forms are disposed.
        _timer.Dispose()
        For Each f As Form In _seen
            f.Dispose()
        Next
    End Sub
End Class

