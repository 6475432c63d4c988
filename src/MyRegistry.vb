' Stores a product key, a registration date and an install date as Crypt-encrypted strings under
' one subkey of the current user's registry, and turns the two dates into shared status fields.
' Each set function opens the subkey for writing, creating it if it is absent, writes the
' Crypt.EncryptString output and returns True, or False on any exception. Each get function
' returns the Crypt.DecryptString result, or Nothing on any exception. setInstall writes today as
' the install day when none is stored, and update then fills IsRegist, IsError, IsOver, LimitDay
' and RestDay from the stored values.
Imports Microsoft.Win32

Class MyRegistry
    ''' <summary>
    ''' True only after update has read and parsed a registration date.
    ''' </summary>
    Public Shared IsRegist As Boolean
    Public Shared IsError As Boolean
    Public Shared IsOver As Boolean
    ''' <summary>
    ''' These hold the decrypted strings as read, or Nothing. LimitDay is the install date plus 90
    ''' days, written as yyyy/MM/dd.
    ''' </summary>
    Public Shared InstallDay As String
    Public Shared RegistDay As String
    Public Shared LimitDay As String
    ''' <summary>
    ''' Whole days from today to the limit date; the value becomes negative once the limit has
    ''' passed.
    ''' </summary>
    Public Shared RestDay As Integer

    Private Const rKeyName As String = "SOFTWARE\SolvaNix\EveryDB\1.2"

    Private Const KeyRegist As String = "RegistKey"
    Private Const KeyRegistDay As String = "RegistDay"
    Private Const KeyInstallDay As String = "InstallDay"

    ''' <summary>
    ''' Every EncryptString and DecryptString call in this class uses this same key.
    ''' </summary>
    Private Const CryptKey As String = "YOUR_CRYPT_KEY"

    ''' <summary>
    ''' 製品キーをレジストリに登録
    ''' </summary>
    ''' <param name="input"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function setRegistKey(ByVal input As String) As Boolean
        Dim rKey As RegistryKey = Nothing

        Try
            ' The key is opened writable so that SetValue can succeed. CreateSubKey runs only when
            ' the subkey does not exist yet.
            rKey = Registry.CurrentUser.OpenSubKey(rKeyName, True)
            If rKey Is Nothing Then
                rKey = Registry.CurrentUser.CreateSubKey(rKeyName)
            End If
            rKey.SetValue(KeyRegist, Crypt.EncryptString(input, CryptKey))
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Closing in Finally releases the handle on both the True and the False path.
            If rKey IsNot Nothing Then rKey.Close()
        End Try
    End Function

    ''' <summary>
    ''' 製品キーをレジストリから取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getRegistKey() As String
        Dim output As String

        Try
            ' If the subkey is absent, OpenSubKey returns Nothing and GetValue throws. The Catch
            ' turns that into a Nothing result, and callers treat Nothing as "not stored".
            Dim rKey As RegistryKey = Registry.CurrentUser.OpenSubKey(rKeyName)
            output = Crypt.DecryptString(CStr(rKey.GetValue(KeyRegist)), CryptKey)
            rKey.Close()
        Catch ex As Exception
            output = Nothing
        End Try
        Return output
    End Function

    ''' <summary>
    ''' 製品登録日をレジストリに登録
    ''' </summary>
    ''' <param name="input"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function setRegistDay(ByVal input As String) As Boolean
        Dim rKey As RegistryKey = Nothing

        Try
            rKey = Registry.CurrentUser.OpenSubKey(rKeyName, True)
            If rKey Is Nothing Then
                rKey = Registry.CurrentUser.CreateSubKey(rKeyName)
            End If
            rKey.SetValue(KeyRegistDay, Crypt.EncryptString(input, CryptKey))
            Return True
        Catch ex As Exception
            Return False
        Finally
            If rKey IsNot Nothing Then rKey.Close()
        End Try
    End Function

    ''' <summary>
    ''' 製品登録日をレジストリより取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getRegistDay() As String
        Dim output As String

        Try
            Dim rKey As RegistryKey = Registry.CurrentUser.OpenSubKey(rKeyName)
            output = Crypt.DecryptString(CStr(rKey.GetValue(KeyRegistDay)), CryptKey)
            rKey.Close()
        Catch ex As Exception
            output = Nothing
        End Try
        Return output
    End Function

    ''' <summary>
    ''' インストール日をレジストリから取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getInstallDay() As String
        Dim output As String

        Try
            Dim rKey As RegistryKey = Registry.CurrentUser.OpenSubKey(rKeyName)
            output = Crypt.DecryptString(CStr(rKey.GetValue(KeyInstallDay)), CryptKey)
            rKey.Close()
        Catch ex As Exception
            output = Nothing
        End Try
        Return output
    End Function

    ''' <summary>
    ''' インストール日をレジストリに登録
    ''' </summary>
    ''' <param name="input"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function setInstallDay(ByVal input As String) As Boolean
        Dim rKey As RegistryKey = Nothing
        Try
            rKey = Registry.CurrentUser.OpenSubKey(rKeyName, True)
            If rKey Is Nothing Then
                rKey = Registry.CurrentUser.CreateSubKey(rKeyName)
            End If
            rKey.SetValue(KeyInstallDay, Crypt.EncryptString(input, CryptKey))
            Return True
        Catch ex As Exception
            Return False
        Finally
            If rKey IsNot Nothing Then rKey.Close()
        End Try
    End Function

    ''' <summary>
    ''' Installフラグ設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub setInstall()
        ' An install day is written only when none can be read and no setting.xml is in the
        ' startup folder, so an existing install day is never overwritten.
        MyRegistry.InstallDay = MyRegistry.getInstallDay()
        If MyRegistry.InstallDay Is Nothing Then
            If System.IO.File.Exists(Application.StartupPath & "\setting.xml") = False Then
                ' The / in this format becomes the current culture's date separator, which
                ' Date.Parse in update reads back under the same culture.
                MyRegistry.setInstallDay(Date.Today.ToString("yyyy/MM/dd"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' レジストリより登録日とインストール日を取得。
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub update()
        Dim install As Date
        Dim regist As Date
        Dim now As Date = Date.Today

        Dim limit As Date
        Dim term As New TimeSpan(90, 0, 0, 0)
        Dim diff As TimeSpan

        Try
            ' 登録日チェック
            Dim rday As String = MyRegistry.getRegistDay()          ' レジストリより
            ' RegistDay is assigned before parsing, so it keeps the raw string even when
            ' Date.Parse fails. A Nothing from getRegistDay makes Date.Parse throw, which sets
            ' IsRegist to False.
            RegistDay = rday                                        ' 文字列代入
            regist = Date.Parse(rday)                               ' 日付型に変換
            IsRegist = True                                         ' 登録フラグ
        Catch ex As Exception
            regist = Nothing                                        ' キャッチしたらNothing
            IsRegist = False                                        ' NGだったら登録フラグ落とす
        End Try

        Try
            ' インストール日チェック
            Dim iday As String = MyRegistry.getInstallDay()         ' レジストリより
            InstallDay = iday                                       ' 文字列代入
            install = Date.Parse(iday)                              ' 日付型に変換
            IsError = False                                         ' エラーフラグ取り消し

            ' 期限切れ判定
            limit = install.Add(term)                               ' 取り消し期日セット
            LimitDay = limit.ToString("yyyy/MM/dd")
            ' Example: an install date 10 days ago puts the limit 80 days ahead, so RestDay is 80.
            ' An install date 100 days ago gives a RestDay of -10 and sets IsOver.
            diff = limit - now                                      ' 取り消し期日までの残り
            RestDay = diff.Days                                     ' 残りの日数

            ' 期限切れ判定[1]
            If Date.Compare(now, limit) > 0 Then
                IsOver = True
            End If

            ' 期限切れ判定[2]
            If diff > term Then
                IsError = True
            End If

        Catch ex As Exception
            ' A failure to read or parse the install date sets IsError to True and leaves
            ' LimitDay, RestDay and IsOver as they were after earlier calls.
            install = Nothing
            IsError = True
        End Try
    End Sub

End Class
