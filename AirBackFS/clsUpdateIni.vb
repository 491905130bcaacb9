' Updates a destination INI file from a source INI file, based on the Version value in the INI
' section of each. Update needs both files and both versions to be present. It then rewrites the
' DownLoad inquiry entry, and either rewrites the url entry when the versions match or migrates an
' older destination.
Imports System.IO
Imports CommonVB

Public Class clsUpdateIni
    Private _srcIni As String = ""
    Private _dstIni As String = ""
    Public Sub New(ByVal srcIni As String, ByVal dstIni As String)
        _srcIni = srcIni
        _dstIni = dstIni
    End Sub
    ''' <summary>
    ''' INIファイル更新
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Friend Function Update() As Boolean

        Try
            '   差分チェック(バージョンチェック)
            If Not File.Exists(_srcIni) Then
                Return False
            End If
            If Not File.Exists(_dstIni) Then
                Return False
            End If

            Dim sV As String = CommonFunc.ReadStringFromIni(_srcIni, "INI", "Version", "").Trim
            Dim dstV As String = CommonFunc.ReadStringFromIni(_dstIni, "INI", "Version", "").Trim
            If sV = "" Or dstV = "" Then
                Return False
            End If
            ' Any failed write returns False at once and leaves the earlier writes in place.
            If Not CommonFunc.WriteToIni(_dstIni, "DownLoad", "inquiry", """https://support.example/support_form.php""") Then Return False

            If sV = dstV Then
                If Not CommonFunc.WriteToIni(_dstIni, "DownLoad", "url", """UGGCF%00JJJ1QNGN2ONPXHC1WC0ek((ncv0""") Then Return False
                Return True
            End If
            ' Versions are compared as strings. A destination below "1.0.1" in text order gets its
            ' Download inquiry and manual values copied from the source, wrapped in quotes, and
            ' its version raised to "1.0.1".
            If dstV < "1.0.1" Then
                Dim v As String = CommonFunc.ReadStringFromIni(_srcIni, "Download", "inquiry", "")
                If Not CommonFunc.WriteToIni(_dstIni, "Download", "inquiry", """" & v & """") Then Return False
                v = CommonFunc.ReadStringFromIni(_srcIni, "Download", "manual", "")
                If Not CommonFunc.WriteToIni(_dstIni, "Download", "manual", """" & v & """") Then Return False
                If Not CommonFunc.WriteToIni(_dstIni, "INI", "Version", "1.0.1") Then Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, _
                           "FileBackup エラー", _
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
