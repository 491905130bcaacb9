''' <summary>
''' Tree view that ignores double-clicks outside a node label. On each mouse-down it hit-tests the
''' point and records whether the label was missed; WndProc then drops the following left-button
''' double-click message (&amp;H203) in that case, so only label double-clicks reach the base
''' control.
''' </summary>
Public Class TreeViewEx

    Private _tvHit As TreeViewHitTestInfo
    Private _isOutsideLabel As Boolean = False

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Try
            If m.Msg = &H203 And Me._isOutsideLabel Then
                ' ラベル以外でダブルクリックされた時は無効
                m.Result = IntPtr.Zero
            Else
                MyBase.WndProc(m)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Sub New()
        Me.InitializeComponent()
    End Sub


    Protected Overridable Sub HandleMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown

        Try

            _tvHit = Me.HitTest(e.X, e.Y)

            ' ノードのラベル以外の部分がクリックされたかを判定
            Me._isOutsideLabel = Not (_tvHit.Location = TreeViewHitTestLocations.Label)

        Catch ex As Exception
        End Try

    End Sub

End Class
