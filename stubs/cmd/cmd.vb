' 代替品: Windows のコマンドプロンプト cmd.exe（SettingRestore.GetFileExtList が「cmd.exe /C assoc > "ファイル"」で
' 拡張子とファイルの種類の対応を一覧にさせる）。扱うのは「/C assoc」と出力先の「> ファイル」だけ。
' 対応はこのコンピュータの /etc/mime.types から「.拡張子=種類」の行で書く (assoc と同じ形。同じ拡張子は最初のものだけ)。
Imports System.IO

Public Module Cmd
    Function Main(ByVal args() As String) As Integer
        Dim lstArgs As New List(Of String)(args)
        Dim idx As Integer = lstArgs.IndexOf(">")
        ' cmd.exe runs any command given after /C, but this stub accepts only /C assoc > file and
        ' returns 1 for anything else.
        If lstArgs.Count < 4 OrElse lstArgs(0).ToUpper <> "/C" OrElse lstArgs(1).ToLower <> "assoc" OrElse idx <> 2 Then
            Console.Error.WriteLine("usage: cmd /C assoc > file")
            Return 1
        End If
        Dim lstLines As New List(Of String)
        Dim setExt As New HashSet(Of String)
        If File.Exists("/etc/mime.types") Then
            For Each strLine As String In File.ReadAllLines("/etc/mime.types")
                If strLine.StartsWith("#") Then Continue For
                Dim strParts() As String = strLine.Split({" "c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)
                For i As Integer = 1 To strParts.Length - 1
                    If setExt.Add(strParts(i).ToLower) Then lstLines.Add("." & strParts(i).ToLower & "=" & strParts(0))
                Next
            Next
        End If
        File.WriteAllLines(lstArgs(3), lstLines)
        Return 0
    End Function
End Module
