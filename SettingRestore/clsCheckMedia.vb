Imports ReadWriteXML.ReadWriteConfigXML

''' <summary>
''' リストア前に、この PC の設定とバックアップ先メディアの設定を比べる
''' </summary>
Public Class clsCheckMedia
    Implements IDisposable

    ''' <summary>
    ''' Decides whether a restore from a backup destination may go ahead by comparing this PC's
    ''' settings with those read from the media. CheckMedia returns NG if the media folder is
    ''' missing or if the main or separate settings differ. It then pairs each media entry with PC
    ''' entries that have the same log prefix and the same backup object path, ignoring case, and
    ''' returns NG on any pair that differs. OTHER means the media has entries but none of them
    ''' pair. Dispose only drops the references.
    ''' </summary>
    Public Enum enmCheckMedia
        ''' <summary>リストアできる</summary>
        OK
        ''' <summary>設定が合わない (製品・メディアの種類、圧縮・暗号化の有無)</summary>
        NG
        ''' <summary>メディアのバックアップ元がこの PC の設定にない (他の PC で作られた)</summary>
        OTHER
    End Enum

    Private _pathMedia As String
    Private _mainPC As clsSettingMain
    Private _sepPC As clsSeparateSettings
    Private _mainMedia As clsSettingMain
    Private _sepMedia As clsSeparateSettings

    Public Sub New(ByVal pathSet As String, ByVal pathMedia As String, ByVal mainPC As clsSettingMain, ByVal sepPC As clsSeparateSettings, ByVal mainMedia As clsSettingMain, ByVal sepMedia As clsSeparateSettings)
        _pathMedia = pathMedia
        _mainPC = mainPC
        _sepPC = sepPC
        _mainMedia = mainMedia
        _sepMedia = sepMedia
    End Sub

    Public Function CheckMedia() As enmCheckMedia
        ' メディアに設定のフォルダがない
        If Not IO.Directory.Exists(_pathMedia) Then Return enmCheckMedia.NG
        If Not _mainPC.Compare(_mainMedia, True) OrElse Not _sepPC.Compare(_sepMedia, True) Then Return enmCheckMedia.NG
        ' メディアのバックアップ元 (ログ番号と対象) のうち、この PC の設定にあるもの
        Dim isFound As Boolean = False
        ' All media entries are scanned against all PC entries, so a media entry may match several
        ' PC entries, and any mismatching pair ends the check with NG.
        For Each tMedia As clsSetting In _sepMedia.tSetting
            For Each tPC As clsSetting In _sepPC.tSetting
                If tPC.logPrefix = tMedia.logPrefix AndAlso String.Compare(tPC.BackupObject, tMedia.BackupObject, True) = 0 Then
                    If Not tPC.Compare(tMedia, True) Then Return enmCheckMedia.NG
                    isFound = True
                End If
            Next
        Next
        ' A media list with no entries counts as OK, since there is nothing to pair.
        If _sepMedia.tSetting.Count > 0 AndAlso Not isFound Then Return enmCheckMedia.OTHER
        Return enmCheckMedia.OK
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _mainPC = Nothing
        _sepPC = Nothing
        _mainMedia = Nothing
        _sepMedia = Nothing
    End Sub
End Class
