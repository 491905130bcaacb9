' 代替品: Info-ZIP の zip.exe（サポートデータの圧縮に userControlSupport.MakeZipFile が exe の横から呼ぶ）。
' 使い方は呼び出し側と同じ「zip -r 書庫 フォルダ」だけ。フォルダ名から始まるパスで書庫に入れる。
Imports System.IO
Imports System.IO.Compression

Public Module Zip
    Function Main(ByVal args() As String) As Integer
        If args.Length <> 3 OrElse args(0) <> "-r" Then
            Console.Error.WriteLine("usage: zip -r archive.zip folder")
            Return 1
        End If
        Dim archive As String = args(1), folder As String = args(2)
        ' Info-ZIP updates an existing archive in place, whereas this stub deletes it and builds a
        ' new one.
        If File.Exists(archive) Then File.Delete(archive)
        ZipFile.CreateFromDirectory(folder, archive, CompressionLevel.Optimal, True)
        Return 0
    End Function
End Module
