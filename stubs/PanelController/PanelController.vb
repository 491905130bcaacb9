' 代替品: 画面切り替え用の外部コントロール・ライブラリ PanelController（PanelManager / ManagedPanel）の代わり。
' 008 の frmHome・frmFirstTime が呼ぶものだけ: PanelManager は子の ManagedPanel のうち選んだ一枚を
' 全面に表示し、ほかを隠す。
Imports System.Drawing
Imports System.Windows.Forms

Namespace PanelController.Controls

    ''' <summary>PanelManager に載せる一枚のページ</summary>
    Public Class ManagedPanel
        Inherits ScrollableControl
    End Class

    ''' <summary>ManagedPanel を重ねて持ち、選んだ一枚だけを表示するコンテナ</summary>
    Public Class PanelManager
        Inherits Control

        Private _SelectedPanel As ManagedPanel

        ''' <summary>表示中のページ。設定するとそのページを全面に表示し、ほかを隠す</summary>
        Public Property SelectedPanel() As ManagedPanel
            Get
                Return _SelectedPanel
            End Get
            Set(ByVal value As ManagedPanel)
                _SelectedPanel = value
                For Each ctl As Control In Controls
                    If ctl Is value Then
                        ctl.Location = New Point(0, 0)
                        ctl.Size = ClientSize
                        ctl.Visible = True
                        ctl.BringToFront()
                    Else
                        ctl.Visible = False
                    End If
                Next
            End Set
        End Property

        ''' <summary>表示中のページの Controls 内の位置（追加した順）</summary>
        Public Property SelectedIndex() As Integer
            Get
                Return Controls.IndexOf(_SelectedPanel)
            End Get
            Set(ByVal value As Integer)
                If value >= 0 AndAlso value < Controls.Count Then
                    SelectedPanel = TryCast(Controls(value), ManagedPanel)
                End If
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            e.Control.Visible = e.Control Is _SelectedPanel
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If _SelectedPanel IsNot Nothing Then _SelectedPanel.Size = ClientSize
        End Sub
    End Class

End Namespace
