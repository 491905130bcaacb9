Imports System.IO

''' <summary>
''' ドライブ一行分の表示（ドライブ名・種類・ボリューム名・空き容量）と選択ボタン。
''' 選ぶと同じ親の行の選択を外し、載っているフォームの Tag にドライブを入れる
''' （frmFirstTime・dlgSelectNewDrive の tmrWatch が Tag をフォルダ欄へ写す）。
''' </summary>
Public Class DispDriveInfo
    Inherits UserControl

    Private WithEvents rdbDrive As RadioButton
    Private lblInfo As Label
    ''' <summary>
    ''' Stays "" until SetDriveName runs, so selecting a row before that puts "" into the form's
    ''' Tag.
    ''' </summary>
    Private _strDrive As String = ""

    Public Sub New()
        rdbDrive = New RadioButton
        rdbDrive.Location = New Point(6, 6)
        rdbDrive.AutoSize = True
        lblInfo = New Label
        lblInfo.Location = New Point(24, 30)
        lblInfo.AutoSize = True
        Controls.Add(rdbDrive)
        Controls.Add(lblInfo)
        Size = New Size(480, 52)
    End Sub

    ''' <summary>選択状態。True にすると兄弟の行を外し、フォームの Tag をこのドライブにする</summary>
    Public Property Checked() As Boolean
        Get
            Return rdbDrive.Checked
        End Get
        Set(ByVal value As Boolean)
            ' Setting True fires CheckedChanged, which clears sibling rows and sets the Tag.
            ' Setting False leaves the Tag as it was.
            rdbDrive.Checked = value
        End Set
    End Property

    ''' <summary>表示するドライブのルート。isDispOnly = True は表示だけ（選択ボタンなし）</summary>
    Public WriteOnly Property SetDriveName(Optional ByVal isDispOnly As Boolean = False) As String
        Set(ByVal value As String)
            _strDrive = value
            rdbDrive.Visible = Not isDispOnly
            ' With the radio button hidden, the label moves left to where the button would sit.
            lblInfo.Left = If(isDispOnly, 6, 24)
            rdbDrive.Text = value
            Try
                ' A bad root makes the constructor throw, and a drive that is not ready throws
                ' when VolumeLabel or the sizes are read. Both cases show "not connected", and the
                ' button keeps the plain root text.
                Dim drv As New DriveInfo(value)
                Dim strKind As String
                ' Only removable and network drives get their own label; fixed, CD and every other
                ' type show as local disk.
                Select Case drv.DriveType
                    Case DriveType.Removable
                        strKind = "リムーバブルディスク"
                    Case DriveType.Network
                        strKind = "ネットワークドライブ"
                    Case Else
                        strKind = "ローカルディスク"
                End Select
                rdbDrive.Text = strKind & " (" & value & ")"
                ' Sizes use decimal gigabytes: 500,107,862,016 bytes shows as "500.1 GB".
                lblInfo.Text = If(isDispOnly, rdbDrive.Text & "  ", "") & drv.VolumeLabel & "  空き " & (drv.AvailableFreeSpace / 1000000000.0).ToString("0.0") & " GB / " & (drv.TotalSize / 1000000000.0).ToString("0.0") & " GB"
            Catch ex As Exception
                lblInfo.Text = If(isDispOnly, value & "  ", "") & "接続されていません"
            End Try
        End Set
    End Property

    ''' <summary>表示中のドライブのルート（例: "D:\"）</summary>
    Public ReadOnly Property GetLogicalDrive() As String
        Get
            Return _strDrive
        End Get
    End Property

    ''' <summary>
    ''' ドライブのシリアル番号（8 桁の 16 進数）。設定ファイル名に使う。
    ''' ここではボリュームのシリアル番号が読めないので、ルートとボリューム名から同じドライブには同じ値を作る。
    ''' </summary>
    Public Shared Function GetSerialNumber(ByVal root As String) As String
        Dim strKey As String = root
        Try
            ' If the label cannot be read, the key is the root alone, so a drive that is not ready
            ' hashes differently from the same drive when ready.
            strKey &= "|" & New DriveInfo(root).VolumeLabel
        Catch ex As Exception
        End Try
        Dim uHash As UInteger = 2166136261UI
        For Each b As Byte In System.Text.Encoding.UTF8.GetBytes(strKey.ToUpperInvariant)
            ' 32-bit FNV-1a. The product is formed in 64 bits and masked, because a UInteger
            ' multiply would throw on overflow.
            uHash = CUInt((CULng(uHash Xor b) * 16777619UL) And &HFFFFFFFFUL)
        Next
        Return uHash.ToString("X8")
    End Function

    Private Sub rdbDrive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbDrive.CheckedChanged
        ' Unchecks, including those caused by a sibling's selection, return here, so only the
        ' newly checked row runs the loop and sets the Tag.
        If Not rdbDrive.Checked Then Exit Sub
        If Parent IsNot Nothing Then
            For Each ctl As Control In Parent.Controls
                If ctl IsNot Me AndAlso TypeOf ctl Is DispDriveInfo Then
                    CType(ctl, DispDriveInfo).Checked = False
                End If
            Next
        End If
        Dim frm As Form = FindForm()
        If frm IsNot Nothing Then frm.Tag = _strDrive
    End Sub

    Private Sub DispDriveInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        ' A click on the row's background selects it, but display-only rows ignore clicks.
        If rdbDrive.Visible Then Checked = True
    End Sub

End Class
