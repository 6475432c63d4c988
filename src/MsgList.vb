''' <summary>
''' Holds the fixed Japanese message texts shown when a JV-Link call or a local step fails. Each JV
''' message except the init one starts with the call name and its return code in brackets, then a
''' vbCrLf and a one-line cause. The constants are named by call and code, so JVOPEN_301 carries the
''' text for code 301 from JVOpen. The class has no state or methods.
''' </summary>
Friend Class MsgList
    ''' <summary>
    ''' The init failure message is a single line with no code, and it says that processing stops.
    ''' </summary>
    Public Const JVINIT_ERROR As String = "JVInitエラーが発生しました。開発元へ問い合わせて下さい。処理を中止します。"
    ''' <summary>
    ''' Status codes 201 and 203 say that the required JVInit or JVOpen step was not done. Code 502
    ''' reports a download that failed through a communication or disk error.
    ''' </summary>
    Public Const JVStatus_201 As String = "JVStatusエラー(201)が発生しました。" & vbCrLf & "JVInitが行われていません。開発元へ問い合わせて下さい。"
    Public Const JVStatus_203 As String = "JVStatusエラー(203)が発生しました。" & vbCrLf & "JVOpenが行われていません。開発元へ問い合わせて下さい。"
    Public Const JVStatus_502 As String = "JVStatusエラー(502)が発生しました。" & vbCrLf & "ダウンロードが失敗しました。（通信エラーorディスクエラー等）"
    Public Const JVRead_201 As String = "JVReadエラー(201)が発生しました。" & vbCrLf & "JVInitが行われていません。開発元へ問い合わせて下さい。"
    Public Const JVRead_203 As String = "JVReadエラー(203)が発生しました。" & vbCrLf & "JVOpenが行われていません。開発元へ問い合わせて下さい。"
    ''' <summary>
    ''' Read codes 402, 403 and 502 say that the affected downloaded file is deleted before
    ''' processing stops. Code 503 says the file was already deleted.
    ''' </summary>
    Public Const JVRead_402 As String = "JVReadエラー(402)が発生しました。" & vbCrLf & "ダウンロードファイルが異常です。該当ファイルを削除して処理を中止します。"
    Public Const JVRead_403 As String = "JVReadエラー(403)が発生しました。" & vbCrLf & "ダウンロードファイルが異常です。該当ファイルを削除して処理を中止します。"
    Public Const JVRead_502 As String = "JVReadエラー(502)が発生しました。" & vbCrLf & "ダウンロードが失敗しました。該当ファイルを削除して処理を中止します。"
    Public Const JVRead_503 As String = "JVReadエラー(503)が発生しました。" & vbCrLf & "ダウンロードファイルが削除されました。処理を中止します。"
    ''' <summary>
    ''' Open codes 001 and 002 are not parameter errors: 001 means the server has no new data
    ''' matching the parameters, and 002 means the setup dialog was cancelled.
    ''' </summary>
    Public Const JVOPEN_001 As String = "JVOPENエラー(001)が発生しました。" & vbCrLf & "指定されたパラメータに合致する新しいデータがサーバーに存在しません。"
    Public Const JVOPEN_002 As String = "JVOPENエラー(002)が発生しました。" & vbCrLf & "セットアップダイアログでキャンセルが押されました。"
    ''' <summary>
    ''' Codes 111 to 116 name the open parameter that was invalid. Messages in the 100 and 200
    ''' ranges tell the user to contact the developer, except 211. Code 211 and the internal and
    ''' server codes from 401 to 431 refer the user to the data provider.
    ''' </summary>
    Public Const JVOPEN_111 As String = "JVOPENエラー(111)が発生しました。" & vbCrLf & "dataspecパラメータが不正です。開発元へ問い合わせて下さい。"
    Public Const JVOPEN_112 As String = "JVOPENエラー(112)が発生しました。" & vbCrLf & "fromtimeパラメータが不正です。開発元へ問い合わせて下さい。"
    Public Const JVOPEN_114 As String = "JVOPENエラー(114)が発生しました。" & vbCrLf & "keyパラメータが不正です。開発元へ問い合わせて下さい。"
    Public Const JVOPEN_115 As String = "JVOPENエラー(115)が発生しました。" & vbCrLf & "optionパラメータが不正です。開発元へ問い合わせて下さい。"
    Public Const JVOPEN_116 As String = "JVOPENエラー(116)が発生しました。" & vbCrLf & "dataspecとoptionパラメータが不正です。開発元へ問い合わせて下さい。"
    Public Const JVOPEN_201 As String = "JVOPENエラー(201)が発生しました。" & vbCrLf & "JVInitが行われていません。開発元へ問い合わせて下さい。"
    Public Const JVOPEN_202 As String = "JVOPENエラー(202)が発生しました。" & vbCrLf & "前回JVCloseが行われませんでした。開発元へ問い合わせて下さい。"
    Public Const JVOPEN_211 As String = "JVOPENエラー(211)が発生しました。" & vbCrLf & "レジストリが不正です。JRA-VANへ問い合わせて下さい。"
    ''' <summary>
    ''' Codes 301 to 303 point the user at the service key: authentication failed, the key has
    ''' expired, or no key is set.
    ''' </summary>
    Public Const JVOPEN_301 As String = "JVOPENエラー(301)が発生しました。" & vbCrLf & "認証エラーです。サービスキーを確認して下さい。"
    Public Const JVOPEN_302 As String = "JVOPENエラー(302)が発生しました。" & vbCrLf & "サービスキーの有効期限切れです。サービスキーを確認して下さい。"
    Public Const JVOPEN_303 As String = "JVOPENエラー(303)が発生しました。" & vbCrLf & "サービスキーが設定されていません。サービスキーを確認して下さい。"
    Public Const JVOPEN_401 As String = "JVOPENエラー(401)が発生しました。" & vbCrLf & "JV-LINK内部エラーが発生しました。JRA-VANへ問い合わせて下さい。"
    Public Const JVOPEN_411 As String = "JVOPENエラー(411)が発生しました。" & vbCrLf & "サーバエラー(NotFound)が発生しました。JRA-VANへ問い合わせて下さい。"
    Public Const JVOPEN_412 As String = "JVOPENエラー(412)が発生しました。" & vbCrLf & "サーバエラー(Forbidden)が発生しました。JRA-VANへ問い合わせて下さい。"
    Public Const JVOPEN_413 As String = "JVOPENエラー(413)が発生しました。" & vbCrLf & "サーバエラー(その他)が発生しました。JRA-VANへ問い合わせて下さい。"
    Public Const JVOPEN_421 As String = "JVOPENエラー(421)が発生しました。" & vbCrLf & "サーバエラー(応答不正)が発生しました。JRA-VANへ問い合わせて下さい。"
    Public Const JVOPEN_431 As String = "JVOPENエラー(431)が発生しました。" & vbCrLf & "サーバエラー(内部エラー)が発生しました。JRA-VANへ問い合わせて下さい。"
    Public Const JVOPEN_501 As String = "JVOPENエラー(501)が発生しました。" & vbCrLf & "セットアップCD-ROMが無効です。CD-ROMを確認下さい。"
    Public Const JVOPEN_504 As String = "JVOPENエラー(504)が発生しました。" & vbCrLf & "サーバーがメンテナンス中です。"

    ''' <summary>
    ''' These two messages are not tied to a JV code and begin with two spaces, unlike the ones
    ''' above. The first reports a failed database connection and a stop; the second says no races
    ''' are being held.
    ''' </summary>
    Public Const DB_CONNECT_ERROR As String = "  データベースへの接続に失敗しました。処理を中止します。"
    Public Const SCHEDULE_ERROR As String = "  開催中のレースがありません。"
End Class
