''' <summary>
''' ProgressDialog（005 の ProgressDialog.vb と一つのクラス）のアップロード・ダウンロード表示
''' </summary>
Partial Public Class ProgressDialog

    Public Enum enmMode
        UpLoad
        DownLoad
    End Enum

    ''' <summary>
    ''' DownLoad unless the enmMode overload says otherwise, so a dialog built with New() keeps the
    ''' size panel hidden.
    ''' </summary>
    Private _mode As enmMode = enmMode.DownLoad

    Public Sub New()
    End Sub

    Public Sub New(ByVal mode As enmMode)
        _mode = mode
    End Sub

    ''' <summary>全送信サイズ</summary>
    Private _messageAll As String = ""
    Public WriteOnly Property MessageAll() As String
        Set(ByVal Value As String)
            _messageAll = Value
            ' Invoke runs SetUploadPanel on the form's UI thread, so this setter can be called
            ' from a worker thread; while form is Nothing the text is only kept until a later
            ' refresh such as form_Load.
            If Not form Is Nothing Then
                form.Invoke(New MethodInvoker(AddressOf SetUploadPanel))
            End If
        End Set
    End Property

    ''' <summary>送信済サイズ</summary>
    Private _messagePart As String = ""
    Public WriteOnly Property MessagePart() As String
        Set(ByVal Value As String)
            _messagePart = Value
            If Not form Is Nothing Then
                form.Invoke(New MethodInvoker(AddressOf SetUploadPanel))
            End If
        End Set
    End Property

    ''' <summary>
    ''' アップロード時はサイズ表示のパネルを表示位置へ、それ以外は隠す
    ''' </summary>
    Private Sub SetUploadPanel()
        If Not form Is Nothing And form.IsDisposed = False Then
            ' Visibility is recomputed on each refresh, and the labels below are filled even when
            ' download mode keeps the panel hidden.
            form.PanelUpload.Visible = (_mode = enmMode.UpLoad)
            form.PanelUpload.Location = New Point(0, 0)
            form.lblSizeAll.Text = _messageAll
            form.lblSizePart.Text = _messagePart
        End If
    End Sub

    Private Sub form_Load(ByVal sender As Object, ByVal e As EventArgs)
        SetUploadPanel()
    End Sub
End Class
