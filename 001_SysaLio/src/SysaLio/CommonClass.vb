' Provides shared helpers that wrap the standard Windows Forms print, folder, save and open
' dialogs, plus simple text file handling, all called without an instance. Each dialog helper
' shows a modal dialog and returns True only when the user confirms with OK. Only in that case
' does it write the chosen value into its ByRef argument, so a caller's variable keeps its prior
' content on cancel. SaveTxtFile and ReadTxtFile both clear the read-only attribute before opening
' the stream. LenB and SaveTxtFile take their encoding from the same StringTable call, so byte
' counts agree with what is written.
Option Explicit On

Imports System.IO
Imports System.Text

Namespace SysaLio
''' <summary>
''' 共通のクラス変数やメソッドをここに記述する
''' </summary>
''' <remarks></remarks>
Public Class CommonClass
    ''' <summary>
    ''' 画面のアイコンを設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetFormIcon() As System.Drawing.Icon
        ' Forms assign the returned icon to their Icon property so that every screen shows the
        ' same resource.
        Return My.Resources.IconSC
    End Function

    ''' <summary>
    ''' 印刷ダイアログ
    ''' </summary>
    ''' <param name="PriSet">プリンタ設定を返します</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ShowPrintDialog(ByRef PriSet As Object) As Boolean
        'プリントダイアログBox作成
        Dim pDialog As New PrintDialog

        '64bitOSのとき、プリントダイアログを新しく
        If System.IntPtr.Size = 8 Then
            '常にEX型のダイアログ設定(UseEXDialog:32bitOSではTRUE, 64bitOSではFALSE)
            pDialog.UseEXDialog = True
        End If

        'プリントダイアログの呼び出し
        If pDialog.ShowDialog() <> DialogResult.OK Then
            ' Any result other than OK, including Cancel or closing the window, leaves PriSet
            ' exactly as the caller passed it.
            Return False
        End If
        '選択したプリンタのNameをPrintDocumentのプリンタ名として指定する
        PriSet = pDialog.PrinterSettings

        ' PriSet is typed Object, so callers must cast it back to PrinterSettings before handing
        ' it to a PrintDocument.
        Return True
    End Function

    ''' <summary>
    ''' ディレクトリ選択ダイアログ
    ''' </summary>
    ''' <param name="Info">ダイアログの説明</param>
    ''' <param name="SelPath">選択されたパスを返します(初期値として、呼び元でパスを指定しておく必要が有ります)</param>
    ''' <param name="NewDirBtn">新しいフォルダ作成ボタン表示有無</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ShowDirSelectDialog(ByVal Info As String, ByRef SelPath As String, Optional ByVal NewDirBtn As Boolean = True) As Boolean
        ' SelPath is both input and output: the dialog opens at the path the caller put in it,
        ' under the Desktop root.
        Dim fDialog As New FolderBrowserDialog

        '説明を設定
        fDialog.Description = Info
        'ルートフォルダ指定
        fDialog.RootFolder = Environment.SpecialFolder.Desktop
        '初期パス指定
        fDialog.SelectedPath = SelPath
        '新しいフォルダ作成ボタン表示設定
        fDialog.ShowNewFolderButton = NewDirBtn

        'ダイアログの呼び出し
        If fDialog.ShowDialog() <> DialogResult.OK Then
            ' On cancel SelPath still holds the caller's initial path, so callers must test the
            ' return value rather than the path.
            Return False
        End If

        '選択されたフォルダを返す
        SelPath = fDialog.SelectedPath
        Return True
    End Function

    ''' <summary>
    ''' ファイル[Save]選択ダイアログ
    ''' </summary>
    ''' <param name="FileFilter">絞り込み検索(ファイルタイプ, 拡張子)の文字列</param>
    ''' <param name="SaveFilePath">[Save]を押した際のファイル名込みのフルパスを返す</param>
    ''' <param name="DefFileName">デフォルトのファイル名(指定する場合)</param>
    ''' <param name="DefInitDir">デフォルトのディレクトリパス(指定する場合)</param>
    ''' <remarks></remarks>
    Public Shared Function ShowSaveFileDialog(ByVal FileFilter As String, ByRef SaveFilePath As String, Optional ByVal DefFileName As String = "", Optional ByVal DefInitDir As String = "", Optional ByVal FilterIndex As Integer = 2 _
                                                   , Optional ByVal DialogTitle As String = "出力先フォルダを選択し、ファイル名を入力してください") As Boolean

        ' In VB, Nothing compares equal to "", so both an omitted and a Nothing directory fall
        ' back to the executable's folder.
        If DefInitDir = "" Then DefInitDir = Application.StartupPath
        ' FilterIndex is 1-based against the pairs in FileFilter, so the default of 2 selects the
        ' second description/pattern pair.
        Dim sDialog As New SaveFileDialog

        '初期表示するディレクトリを指定
        sDialog.InitialDirectory = DefInitDir
        'デフォルトファイル名指定
        sDialog.FileName = DefFileName
        '[ファイルの種類]に表示されるフィルタを指定
        sDialog.Filter = FileFilter
        '初期で選択されているフィルタのインデックスを指定
        sDialog.FilterIndex = FilterIndex
        'ダイアログボックスのタイトルを設定
        sDialog.Title = DialogTitle
        '前回のカレントディレクトリを復元するようにする
        sDialog.RestoreDirectory = True

        'ダイアログを表示して[OK]の場合
        If sDialog.ShowDialog() = DialogResult.OK Then
            SaveFilePath = sDialog.FileName
        Else
            ' On cancel SaveFilePath is not assigned and keeps whatever value the caller passed
            ' in.
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' ファイル[Open]選択ダイアログ
    ''' </summary>
    ''' <param name="FileFilter">絞り込み検索(ファイルタイプ, 拡張子)の文字列</param>
    ''' <param name="DefFileName">デフォルトのファイル名(指定する場合)</param>
    ''' <param name="OpenFilePath">[Open]を押した際のファイル名込みのフルパスを返す</param>
    ''' <param name="DefInitDir">デフォルトのディレクトリパス(指定する場合)</param>
    ''' <remarks></remarks>
    Public Shared Function OpenFileDialog(ByVal FileFilter As String, ByVal DefFileName As String, ByRef OpenFilePath As String, Optional ByVal DefInitDir As String = "", Optional ByVal FilterIndex As Integer = 1 _
                                                   , Optional ByVal DialogTitle As String = "開くファイルを選択してください") As Boolean

        ' Same empty/Nothing fallback as ShowSaveFileDialog. The dialog class is fully qualified
        ' below because this method is itself named OpenFileDialog.
        If DefInitDir = "" Then DefInitDir = Application.StartupPath
        ' OpenFileDialogクラスのインスタンスを作成
        Dim ofDialog As New System.Windows.Forms.OpenFileDialog()

        'はじめのファイル名を指定する
        ofDialog.FileName = DefFileName
        '初期表示するディレクトリを指定
        ofDialog.InitialDirectory = DefInitDir
        '[ファイルの種類]に表示されるフィルタを指定
        ofDialog.Filter = FileFilter
        '初期で選択されているフィルタのインデックスを指定
        ofDialog.FilterIndex = FilterIndex
        'ダイアログボックスのタイトルを設定
        ofDialog.Title = DialogTitle
        '前回のカレントディレクトリを復元するようにする
        ofDialog.RestoreDirectory = True

        ' OpenFilePath is written only on OK and otherwise keeps the caller's value.
        If ofDialog.ShowDialog() = DialogResult.OK Then
            OpenFilePath = ofDialog.FileName
        Else
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' ファイル読み取り専用を解除します
    ''' </summary>
    ''' <param name="FilePath"></param>
    ''' <remarks></remarks>
    Public Shared Sub ReleaseFileReadOnly(ByVal FilePath As String)
        ' A missing file is silently ignored, with no exception.
        If File.Exists(FilePath) Then
            Dim fInfo As New FileInfo(FilePath)
            '読み取り専用の場合は解除する
            If (fInfo.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                ' Assigning Normal replaces all attributes, so Hidden, Archive and other flags are
                ' cleared along with ReadOnly.
                fInfo.Attributes = FileAttributes.Normal
            End If
        End If
    End Sub

    ''' <summary>
    ''' 文字バイトサイズ取得
    ''' </summary>
    ''' <param name="sValue">文字列</param>
    ''' <returns>文字数(Integer)</returns>
    ''' <remarks></remarks>
    Public Shared Function LenB(ByVal sValue As String) As Integer
        ' Nothing returns 0. An empty string also yields 0 through GetByteCount below.
        If sValue Is Nothing Then
            Return 0
        End If
        ' The count is in bytes of the encoding named by StringTable, not characters, so a
        ' character needing two bytes in that encoding adds 2.
        Return Encoding.GetEncoding(EvvavoLicenseAdmin.StringTable.DecodeText1494Len18()).GetByteCount(sValue)
    End Function


    ''' <summary>
    ''' 禁則文字列が含まれていないかチェック
    ''' </summary>
    ''' <param name="sValue">チェックする文字列</param>
    ''' <param name="Ctrl">エラー時に合わせるコントロール変数</param>
    ''' <param name="ErrMsg">エラーメッセージを返す変数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CheckBanStr(ByVal sValue As String, ByVal Ctrl As String, ByRef ErrMsg As String) As Boolean
        ' sValue must not be Nothing, because Contains is called on it directly.
        Dim BanStr As String()
        Dim i As Integer
        BanStr = New String() {EvvavoLicenseAdmin.StringTable.DecodeText86Len2(), _
                               EvvavoLicenseAdmin.StringTable.DecodeText390Len2(), _
                               EvvavoLicenseAdmin.StringTable.DecodeText388Len2(), _
                               EvvavoLicenseAdmin.StringTable.DecodeText1080Len2(), _
                               EvvavoLicenseAdmin.StringTable.DecodeText354Len2(), _
                               EvvavoLicenseAdmin.StringTable.DecodeText1000Len2(), _
                               EvvavoLicenseAdmin.StringTable.DecodeText966Len2(), _
                               EvvavoLicenseAdmin.StringTable.DecodeText958Len2(), _
                               EvvavoLicenseAdmin.StringTable.DecodeText952Len2()}

        ' The entries are tested in array order and the method returns at the first hit. For
        ' example, a match on the fourth entry stops the loop at i = 3.
        For i = 0 To BanStr.Length - 1
            If sValue.Contains(BanStr(i)) Then
                ' The message always lists every banned entry joined by the separator, not only
                ' the one that matched. ErrMsg is left untouched when the check passes.
                ErrMsg = Ctrl & EvvavoLicenseAdmin.StringTable.DecodeText856Len36() & Join(BanStr, EvvavoLicenseAdmin.StringTable.DecodeText12Len2())
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' テキストファイルに保存
    ''' </summary>
    ''' <param name="FilePath">ファイルフルパス</param>
    ''' <param name="Str">保存する文字列</param>
    ''' <param name="AddFlg">追加書き(テキストファイルに書き込まれている内容の後に書き込まれる)をする場合TRUE</param>
    ''' <remarks></remarks>
    Public Shared Sub SaveTxtFile(ByVal FilePath As String, ByVal Str As String, Optional ByVal AddFlg As Boolean = False)
        ' FilePath must include a directory part. Without one GetDirectoryName returns an empty
        ' string, which Directory.CreateDirectory rejects with an exception.
        Dim DirPath As String = Path.GetDirectoryName(FilePath)
        'フォルダが無い場合は作成する
        If Not Directory.Exists(DirPath) Then
            Directory.CreateDirectory(DirPath)
        End If

        ' Checked again so that the write is attempted only when the folder now exists.
        If Directory.Exists(DirPath) Then
            Dim enc As Encoding = Encoding.GetEncoding(EvvavoLicenseAdmin.StringTable.DecodeText1494Len18())
            Dim sw As StreamWriter = Nothing
            ' Any error while opening or writing is passed on to the caller, after the writer is
            ' closed.
            Try
                ' Without this, opening a read-only file for writing would throw
                ' UnauthorizedAccessException.
                ReleaseFileReadOnly(FilePath)
                ' AddFlg True appends to the existing file and False overwrites it. Either way the
                ' file is created if absent.
                sw = New StreamWriter(FilePath, AddFlg, enc)
                If AddFlg Then
                    ' The decoded suffix is added only in append mode, so overwritten files end
                    ' exactly with Str.
                    Str = Str & EvvavoLicenseAdmin.StringTable.DecodeText56Len4()
                End If
                sw.Write(Str)
            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace intact.
                Throw
            Finally
                If sw IsNot Nothing Then
                    ' Close flushes buffered text to disk, so skipping it could leave the file
                    ' incomplete.
                    sw.Close()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' テキストファイルの読み込み
    ''' </summary>
    ''' <param name="FilePath">ファイルフルパス</param>
    ''' <param name="Str">読み込んだテキスト情報を返す</param>
    ''' <remarks></remarks>
    Public Shared Sub ReadTxtFile(ByVal FilePath As String, ByRef Str As String)
        ' Str is cleared first, so a missing file returns an empty string.
        Str = ""
        ' A missing file returns the empty string set above, without raising an error.
        If File.Exists(FilePath) Then
            Dim enc As Encoding = Encoding.GetEncoding(EvvavoLicenseAdmin.StringTable.DecodeText1494Len18())
            Dim sr As StreamReader = Nothing
            ' Errors while opening or reading are passed on to the caller, after the reader is
            ' closed.
            Try
                ' Reading also clears the read-only attribute, so this call changes the file's
                ' attributes as a side effect.
                ReleaseFileReadOnly(FilePath)
                ' This StreamReader constructor also detects a byte order mark, which overrides
                ' the given encoding when one is present.
                sr = New StreamReader(FilePath, Encoding.GetEncoding(EvvavoLicenseAdmin.StringTable.DecodeText226Len18()))
                Str = sr.ReadToEnd()
            Catch ex As Exception
                Throw
            Finally
                If sr IsNot Nothing Then
                    sr.Close()
                End If
            End Try
        End If
    End Sub

End Class
End Namespace
