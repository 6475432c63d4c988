''' <summary>
''' Reads row counts and makeDate ranges for the summary tables.
''' </summary>
Class clsDBSelecter

    ''' <summary>
    ''' The caller owns this connection; the class only creates commands from it and never opens,
    ''' closes or disposes it.
    ''' </summary>
    Private con As System.Data.IDbConnection
    ''' <summary>
    ''' Created in the constructor and recreated at the start of every getDBInfo call, so it always
    ''' comes from con.
    ''' </summary>
    Public cmd As System.Data.IDbCommand

    ''' <summary>
    ''' Entries here and in getTablesJpn correspond by position, and both hold 52 names. Add, remove
    ''' or reorder them together.
    ''' </summary>
    Public Shared Function getTables() As String()
        ' Returns a new array on each call, so a caller that changes the returned array does not
        ' affect later calls.
        Return New String() { _
            "TOKU_RACE", _
            "TOKU", _
            "RACE", _
            "UMA_RACE", _
            "HARAI", _
            "HYOSU", _
            "HYOSU_TANPUKU", _
            "HYOSU_WAKU", _
            "HYOSU_UMARENWIDE", _
            "HYOSU_UMATAN", _
            "HYOSU_SANREN", _
            "HYOSU2", _
            "HYOSU_SANRENTAN", _
            "ODDS_TANPUKUWAKU_HEAD", _
            "ODDS_TANPUKU", _
            "ODDS_WAKU", _
            "ODDS_UMAREN_HEAD", _
            "ODDS_UMAREN", _
            "ODDS_WIDE_HEAD", _
            "ODDS_WIDE", _
            "ODDS_UMATAN_HEAD", _
            "ODDS_UMATAN", _
            "ODDS_SANREN_HEAD", _
            "ODDS_SANREN", _
            "ODDS_SANRENTAN_HEAD", _
            "ODDS_SANRENTAN", _
            "UMA", _
            "KISYU", _
            "KISYU_SEISEKI", _
            "CHOKYO", _
            "CHOKYO_SEISEKI", _
            "SEISAN", _
            "BANUSI", _
            "HANSYOKU", _
            "SANKU", _
            "RECORD", _
            "HANRO", _
            "BATAIJYU", _
            "TENKO_BABA", _
            "TORIKESI_JYOGAI", _
            "KISYU_CHANGE", _
            "HASSOU_JIKOKU_CHANGE", _
            "COURSE_CHANGE", _
            "MINING", _
            "SCHEDULE", _
            "JODDS_TANPUKUWAKU_HEAD", _
            "JODDS_TANPUKU", _
            "JODDS_WAKU", _
            "JODDS_UMAREN_HEAD", _
            "JODDS_UMAREN", _
            "SALE", _
            "BAMEIORIGIN" _
        }
    End Function

    Public Shared Function getTablesJpn() As String()
        Return New String() { _
            "特別レース", _
            "特別登録馬", _
            "レース詳細", _
            "馬毎レース情報", _
            "払戻", _
            "票数", _
            "票数_単複", _
            "票数_枠連", _
            "票数_馬連_ワイド", _
            "票数_馬単", _
            "票数_3連複", _
            "票数2", _
            "票数_3連単", _
            "オッズ_単複枠_ヘッダ", _
            "オッズ_単複", _
            "オッズ_枠連", _
            "オッズ_馬連_ヘッダ", _
            "オッズ_馬連", _
            "オッズ_ワイド_ヘッダ", _
            "オッズ_ワイド", _
            "オッズ_馬単_ヘッダ", _
            "オッズ_馬単", _
            "オッズ_3連複_ヘッダ", _
            "オッズ_3連複", _
            "オッズ_3連単_ヘッダ", _
            "オッズ_3連単", _
            "競走馬マスタ", _
            "騎手マスタ", _
            "騎手マスタ_成績", _
            "調教師マスタ", _
            "調教師マスタ_成績", _
            "生産者マスタ", _
            "馬主マスタ", _
            "繁殖馬マスタ", _
            "産駒マスタ", _
            "レコードマスタ", _
            "坂路調教", _
            "馬体重", _
            "天候馬場状態", _
            "出走取消・競走除外", _
            "騎手変更", _
            "発走時刻変更", _
            "コース変更", _
            "データマイニング予想", _
            "開催スケジュール", _
            "時系列オッズ_単複枠_ヘッダ", _
            "時系列オッズ_単複", _
            "時系列オッズ_枠連", _
            "時系列オッズ_馬連_ヘッダ", _
            "時系列オッズ_馬連", _
            "競走馬市場取引価格", _
            "馬名の意味由来" _
        }
    End Function

    ''' <summary>
    ''' Stores the connection and creates the first command at once, so cn must not be Nothing.
    ''' </summary>
    Sub New(ByRef cn As System.Data.IDbConnection)
        con = cn
        cmd = con.CreateCommand
    End Sub

    ''' <summary>
    ''' Fills item.record, item.firstDate and item.lastDate from three scalar queries on
    ''' item.tableName, run in that order.
    ''' </summary>
    Sub getDBInfo(ByRef item As EveryDB.clsDBItem)
        ' Disposes and replaces the previous command on every call.
        If cmd IsNot Nothing Then cmd.Dispose()
        cmd = con.CreateCommand

        Dim WkData As Object

        ' Only DbException is caught, and nothing is reset, so fields set before a failing query
        ' keep their new values. For example, if the min query fails, record is already updated
        ' while firstDate and lastDate keep their earlier values.
        Try
            '件数を取得
            cmd.CommandText = "select count(makeDate) from " & item.tableName
            ' count(makeDate) counts only rows whose makeDate is not null, so rows with a null
            ' makeDate do not add to record.
            WkData = cmd.ExecuteScalar
            ' Both DBNull and Nothing are treated as no value. Or evaluates both sides, which does
            ' no harm here because neither test can throw.
            If System.DBNull.Value.Equals(WkData) Or WkData Is Nothing Then 'NULL
                item.record = 0
            Else
                ' If the provider returns a count above Int32.MaxValue, CInt throws
                ' OverflowException, which the DbException handler below does not catch.
                item.record = CInt(WkData)
            End If
            ' Lets the form repaint between the three queries.
            System.Windows.Forms.Application.DoEvents()

            '最初のデータを取得
            cmd.CommandText = "select min(makeDate)   from " & item.tableName
            WkData = cmd.ExecuteScalar
            ' min over an empty table returns NULL rather than a row, so this branch is the
            ' empty-table case.
            If System.DBNull.Value.Equals(WkData) Or WkData Is Nothing Then 'NULL
                ' Eight spaces keep the same width as an 8-character makeDate when a table is
                ' empty.
                item.firstDate = "        "
            Else
                ' CStr turns whatever type the provider returns into text. If makeDate is
                ' fixed-width digit text, the string minimum is also the earliest value.
                item.firstDate = CStr(WkData)
            End If
            System.Windows.Forms.Application.DoEvents()

            '最後のデータを取得
            cmd.CommandText = "select max(makeDate)   from " & item.tableName
            ' Same pattern as the min query, with the same empty-table handling, but for the
            ' largest makeDate.
            WkData = cmd.ExecuteScalar
            If System.DBNull.Value.Equals(WkData) Or WkData Is Nothing Then 'NULL
                item.lastDate = "        "
            Else
                item.lastDate = CStr(WkData)
            End If
            ' This repaint runs only after all three queries succeed, because a DbException jumps
            ' straight to the handler.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As System.Data.Common.DbException

        End Try

    End Sub
End Class
