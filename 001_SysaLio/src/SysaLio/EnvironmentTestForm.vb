' Runs a connection check from a form. Clicking the run button builds a WebProxy from the stored
' proxy settings and reads an optional user agent from the export file. It then calls
' ConnectionChk on _ServerIF and writes each result line to the text box and, if enabled, to a log
' file. proxyAppInfo is the shared state: GetProxy fills it through GetProxyInfo, and
' EnvironmentCheck reads it to decide whether a second proxy may be tried. The user agent helpers
' return the text of True on success or an error message, rather than throwing.
Imports evvavo = SysaLio.evvavo
Imports EvvavoLicenseAdmin

Namespace SysaLio
Public Class EnvironmentTestForm

    ''' <summary>
    ''' Kept across runs, so the Proxy and UserAgent set on it persist between clicks; a user agent
    ''' from an earlier run stays when the file later yields an empty string.
    ''' </summary>
    Dim _ServerIF As New evvavo.ServerIF

    ''' <summary>プロキシ情報取得用 </summary>
    Private _proxyRegistry As New ProxyRegistry
    ''' <summary>アプリケーションのプロキシ情報が格納されたクラス</summary>
    Private proxyAppInfo As ProxyRegistry.ProxyInformation = Nothing
    ''' <summary>行数カウント用</summary>
    Private int_Count As Integer = 0
    ''' <summary>未確認行の数</summary>
    Private int_CountLineList As Integer = 2
    ''' <summary>用紙セット時更新URLの項目</summary>
    Private str_TempMedia As String
    ''' <summary>ログ保存の有効フラグ</summary>
    Private str_LogEnabled As String = CStr(False)

    ''' <summary>
    ''' Set at the end of EnvironmentCheck and copied into BtnAct.Enabled, so the run button comes
    ''' back only after a check has finished.
    ''' </summary>
    Private bl_Completed As Boolean = False

    Private Shared ReadOnly str_ExportFileName As String = ProductInfo.ExportFileName
    Private Shared ReadOnly str_ExportFilePath As String = ProductInfo.ExportFilePath


    Private Sub EnvironmentTestForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'フォームのアイコンを設定
        Me.Icon = CommonClass.SetFormIcon

        'タイトルにバージョンを表記する
        Me.Text = Me.Text & String.Format("{0}.{1}.{2}.{3}",
                                               My.Application.Info.Version.Major,
                                               My.Application.Info.Version.Minor,
                                               My.Application.Info.Version.Build,
                                               My.Application.Info.Version.Revision)

        ' Runs after the version is appended, removing a fixed instruction sentence from both the
        ' title and the info label.
        Me.Text = Me.Text.Replace("ネットワークに接続されているメイン設定コンピュータからチェックを行ってください。", "")
        LblInfo.Text = LblInfo.Text.Replace("ネットワークに接続されているメイン設定コンピュータからチェックを行ってください。", "")

    End Sub

    Private Sub BtnAct_Click(sender As System.Object, e As System.EventArgs) Handles BtnAct.Click

        ' The check runs synchronously on the UI thread; the button stays disabled until it
        ' returns.
        BtnAct.Enabled = False

        TxtCheckResult.Text = ""

        EnvironmentCheck()

        BtnAct.Enabled = bl_Completed


    End Sub

    ''' <summary>
    ''' End stops the whole application at once, not just this form.
    ''' </summary>
    Private Sub BtnEnd_Click(sender As System.Object, e As System.EventArgs) Handles BtnEnd.Click

        End

    End Sub
    ''' <summary>
    ''' サーバーへの接続をチェックし、結果を画面とログに書き出す
    ''' </summary>
    Private Sub EnvironmentCheck()
        Dim WebProxyObj As System.Net.WebProxy = GetProxy()
        ' This sets a process-wide ServicePointManager flag, so it also affects any other HTTP
        ' requests made later in the process.
        System.Net.ServicePointManager.Expect100Continue = _proxyRegistry.GetExpect100Continue()
        ''ユーザーエージェントがファイルにあれば送る
        Dim strUserAgent As String = GetUserAgentFromFile(System.IO.Path.Combine(str_ExportFilePath, str_ExportFileName))
        If strUserAgent <> "" Then _ServerIF.UserAgent = strUserAgent

        Dim blRetried As Boolean = False
        ' Makes at most two attempts: one with the current proxy and, after a failure, one after
        ' switching the proxy number.
        Do
            _ServerIF.Proxy = WebProxyObj
            If WebProxyObj Is Nothing Then
                WriteCheckResult("プロキシ：使用しない")
            Else
                WriteCheckResult("プロキシ：" & WebProxyObj.Address.ToString())
            End If
            Try
                WriteCheckResult("接続成功：" & _ServerIF.ConnectionChk())
                Exit Do
            Catch ex As Exception
                WriteCheckResult("接続エラー：" & ex.Message)
                ''第二プロキシがあれば、切り替えてもう一度だけ試す
                If blRetried OrElse proxyAppInfo.Use = False OrElse String.IsNullOrEmpty(proxyAppInfo.Address2) Then Exit Do
                blRetried = True
                WebProxyObj = GetProxy(True)
            End Try
        Loop
        bl_Completed = True
    End Sub

    ''' <summary>
    ''' チェック結果を1行、画面とログに書き出す
    ''' </summary>
    Private Sub WriteCheckResult(ByVal str As String)
        TxtCheckResult.AppendText(str & vbCrLf)
        LogDevice(str & vbCrLf)
    End Sub

    ''' <summary>
    ''' プロキシの情報を取得し、WebProxy型で返す
    ''' </summary>
    Private Function GetProxy(Optional ByVal blForceChange As Boolean = False) As System.Net.WebProxy
        ''プロキシの情報を取得し、設定する
        If blForceChange Then
            ' Switches the active proxy number before the reread, so the following GetProxyInfo
            ' returns the changed UseNum.
            _proxyRegistry.ChangeUseNum(proxyAppInfo.UseNum)
        End If
        ' Assigned on every call, before GetProxyInfo fills proxyAppInfo.
        _proxyRegistry.RegistryKey = ProductInfo.TempFilePath

        _proxyRegistry.GetProxyInfo(proxyAppInfo.Use,
                           proxyAppInfo.Address, proxyAppInfo.Port, proxyAppInfo.UserName, proxyAppInfo.Password, proxyAppInfo.UserAuth,
                           proxyAppInfo.Address2, proxyAppInfo.Port2, proxyAppInfo.UserName2, proxyAppInfo.Password2, proxyAppInfo.UseNum)
        ''プロキシの情報が取得できている場合は、プロキシオブジェクトを作成する
        If proxyAppInfo.Use = True Then
            Dim WebProxyObj As System.Net.WebProxy = Nothing
            If proxyAppInfo.UserAuth = True Then
                ' UseNum 0 or 1 selects the first proxy and 2 selects the second. Any other value
                ' leaves WebProxyObj as Nothing even when Use is True, so the caller logs "no
                ' proxy" and connects directly. CInt throws if the stored port is not numeric.
                If proxyAppInfo.UseNum = 0 Or proxyAppInfo.UseNum = 1 Then
                    WebProxyObj = New System.Net.WebProxy(proxyAppInfo.Address, CInt(proxyAppInfo.Port))
                    WebProxyObj.Credentials = New System.Net.NetworkCredential(proxyAppInfo.UserName, proxyAppInfo.Password)
                ElseIf proxyAppInfo.UseNum = 2 Then
                    WebProxyObj = New System.Net.WebProxy(proxyAppInfo.Address2, CInt(proxyAppInfo.Port2))
                    WebProxyObj.Credentials = New System.Net.NetworkCredential(proxyAppInfo.UserName2, proxyAppInfo.Password2)
                End If

            Else
                If proxyAppInfo.UseNum = 0 Or proxyAppInfo.UseNum = 1 Then
                    WebProxyObj = New System.Net.WebProxy(proxyAppInfo.Address, CInt(proxyAppInfo.Port))
                ElseIf proxyAppInfo.UseNum = 2 Then
                    WebProxyObj = New System.Net.WebProxy(proxyAppInfo.Address2, CInt(proxyAppInfo.Port2))
                    WebProxyObj.Credentials = New System.Net.NetworkCredential(proxyAppInfo.UserName2, proxyAppInfo.Password2)
                End If
            End If
            Return WebProxyObj
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' ログファイルにデータを追記する
    ''' </summary>
    ''' <param name="str">書き込みデータ</param>
    Private Sub LogDevice(ByVal str As String)
        ''ログ保存が有効なら実行
        If CBool(str_LogEnabled) = True Then
            ' Write errors are swallowed so that logging can never interrupt the check; the text
            ' box still gets the line.
            Try
                ''StreamWriterクラスのインスタンス化　既定のエンコーディングで追記
                Using swLog As New System.IO.StreamWriter(ProductInfo.ReportFilePath, True, System.Text.Encoding.Default)
                    swLog.Write(str)     ''ファイルに書き込む
                End Using           ''ファイルを閉じる
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' ユーザーエージェントを保存する
    ''' </summary>
    ''' <param name="SavePath">保存先を示すパス</param>
    ''' <param name="Str">保存する文章</param>
    ''' <returns>保存に成功した場合はTrue(失敗した場合Catchが返す)</returns>
    ''' <remarks></remarks>
    Public Function SaveUserAgentFile(ByVal SavePath As String, ByVal Str As String) As String
        Try
            ' Overwrites any existing file rather than appending, unlike LogDevice.
            Using swLog As New System.IO.StreamWriter(SavePath, False, System.Text.Encoding.GetEncoding("UTF-8"))
                swLog.Write(Str)
            End Using
            ' The return value is the string form of True on success, or the exception message
            ' otherwise, so callers must compare text.
            SaveUserAgentFile = CStr(True)
        Catch ex As Exception
            SaveUserAgentFile = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' ユーザーエージェントを読み込む
    ''' </summary>
    ''' <param name="FilePath">読み込むファイルのパス</param>
    ''' <param name="GetUserAgent">ユーザーエージェントを格納する変数</param>
    ''' <returns>ファイルの読み込みに成功した場合はTrue(失敗した場合Catchが返す)</returns>
    ''' <remarks></remarks>
    Public Function ReadUserAgentFile(ByVal FilePath As String, ByRef GetUserAgent As String) As String

        If System.IO.File.Exists(FilePath) = True Then

            Try
                Using reader As New System.IO.StreamReader(FilePath, System.Text.Encoding.GetEncoding("UTF-8"))

                    ' Reads every line but keeps only the last one. An empty file leaves
                    ' GetUserAgent unchanged; an exception partway through keeps whatever line was
                    ' read last.
                    While reader.Peek > -1
                        Dim line As String = reader.ReadLine
                        GetUserAgent = line
                    End While
                End Using
                ReadUserAgentFile = CStr(True)
            Catch ex As Exception
                ReadUserAgentFile = ex.Message
            End Try

        Else : ReadUserAgentFile = FilePath & "のファイルは存在しません。"
        End If

    End Function

    ''' <summary>
    ''' ユーザーエージェント取得
    ''' </summary>
    ''' <param name="FilePath">ユーザーエージェントファイルのパス</param>
    ''' <returns>読み込んだユーザーエージェント</returns>
    ''' <remarks>ファイル読み込みを行う場合は必要</remarks>
    Public Function GetUserAgentFromFile(ByVal FilePath As String) As String
        Dim strUserAgent As String = ""
        ' The status string is ignored, so a missing or unreadable file simply yields an empty
        ' string, which EnvironmentCheck treats as having no user agent.
        ReadUserAgentFile(FilePath, strUserAgent)
        GetUserAgentFromFile = strUserAgent
    End Function

End Class
End Namespace
