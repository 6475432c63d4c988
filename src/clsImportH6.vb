''' <summary>
''' Imports one record, parsed from a byte buffer into a parent HYOSU2 row and an array of
''' HYOSU_SANRENTAN child rows, into the database. Add first parses only the record header and asks
''' CheckUpdateNeed whether the stored copy is older or differs. If it is not, nothing is written.
''' Otherwise each child and then the parent go through the same path: a CheckExist method reads the
''' stored makeDate by key, then the row is inserted if missing or deleted and reinserted if not
''' newer. All database work runs through seven Shared commands built in the constructor, whose
''' parameters are cleared and refilled before every execution.
''' </summary>
Class clsImportH6

    'DBコネクション
    Private con As IDbConnection
    'DB読み込み用DataReader
    Private dr As IDataReader
    'DB書き込み用Command
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand
    Public Shared cmd4 As IDbCommand
    Public Shared cmd5 As IDbCommand
    Public Shared cmd6 As IDbCommand
    Public Shared cmd7 As IDbCommand
    'インポートレコード数
    Private count As Integer = 0

    ''' <summary>
    ''' The command fields are Shared, so each new instance replaces the commands used by every
    ''' instance and binds them to this connection. cmd1 reads the stored header, cmd2 and cmd3 are
    ''' run as scalars whose result is compared with makeDate, cmd4 and cmd5 take the full parameter
    ''' sets, and cmd6 and cmd7 take only key parameters before a reinsert.
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)
        'データベースコネクションの保存
        Me.con = cn
        'コマンドの作成
        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()
        cmd4 = con.CreateCommand()
        cmd5 = con.CreateCommand()
        cmd6 = con.CreateCommand()
        cmd7 = con.CreateCommand()

        'コマンドにSQL文を設定
        cmd1.CommandText = clsSql.getKubunSql("HYOSU2")

        cmd2.CommandText = SharedSql.sql.selectHYOSU2
        cmd3.CommandText = SharedSql.sql.selectHYOSU_SANRENTAN
        cmd4.CommandText = SharedSql.sql.insertHYOSU2
        cmd5.CommandText = SharedSql.sql.insertHYOSU_SANRENTAN
        cmd6.CommandText = SharedSql.sql.deleteHYOSU2
        cmd7.CommandText = SharedSql.sql.deleteHYOSU_SANRENTAN
    End Sub

    ' 機能:DBへのインポート
    ' 引数:Byte()       ※取得したレコードデータ
    ' 戻値:Integer      ※0:更新不要
    '                    それ以外:インポートレコード数

    Public Function Add(ByRef bBuff As Byte()) As Integer
        ' Only the header is parsed here, so a record that needs no update is rejected before the
        ' full structure with its child array is built.
        Dim baseInfo As JVLink_Stluct.KUBUN_HEAD = Nothing
        baseInfo.SetData(bBuff)
        '検証
        If Not CheckUpdateNeed(baseInfo) Then
            Return 0
        End If
        Dim inData As JVLink_Stluct.JV_H6 = Nothing
        inData.SetData(bBuff)
        Dim idx As Integer
        ' Children are written before the parent. If any child write throws, the parent is never
        ' reached and stays as it was.
        If Not (inData.childInfo Is Nothing) Then
            For idx = 0 To inData.childInfo.Length - 1
                AddChild(inData.childInfo(idx))
                count += 1
                ' count is an instance field that carries over between Add calls. It is reset
                ' after reaching 101, so DoEvents runs once per 101 children and lets the UI
                ' handle pending messages during a long import.
                If count > 100 Then
                    Application.DoEvents()
                    count = 0
                End If
            Next
        End If
        AddParent(inData.parentInfo)
        ' Counts every child whether it was written or skipped as newer. For example, a record
        ' with 3 children returns 4.
        Return 1 + inData.childInfo.Length
    End Function

    ''' <summary>
    ''' Maps the CheckExistParent code to an action: 0 inserts, 1 deletes and reinserts, and 2
    ''' leaves the stored row alone and returns False. Add ignores this result.
    ''' </summary>
    Function AddParent(ByRef info As JVLink_Stluct.HYOSU2) As Boolean
        Dim wResult As Integer = 0
        wResult = CheckExistParent(info)

        If wResult = 0 Then
            InsertDBParent(info)
            Return True
        ElseIf wResult = 1 Then
            UpdateDBParent(info)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same dispatch as AddParent, but per child row, keyed by race fields plus kumi.
    ''' </summary>
    Function AddChild(ByRef info As JVLink_Stluct.HYOSU_SANRENTAN) As Boolean
        Dim wResult As Integer = 0
        wResult = CheckExistChild(info)

        If wResult = 0 Then
            InsertDBChild(info)
            Return True
        ElseIf wResult = 1 Then
            UpdateDBChild(info)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Decides from the stored header alone whether the record should be imported at all. A missing
    ''' row or a newer incoming makeDate gives True. An equal makeDate gives True only when
    ''' dataKubun differs. For example, with equal makeDate, a stored dataKubun of "1" and an
    ''' incoming "2" give True, while "1" and "1" give False. An older incoming makeDate gives
    ''' False.
    ''' </summary>
    Private Function CheckUpdateNeed(ByRef info As JVLink_Stluct.KUBUN_HEAD) As Boolean
        cmd1.Parameters.Clear()
        ' Parameter設定 主キー部
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(3), info.year, 4))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(4), info.monthDay, 4))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(5), info.jyoCD, 2))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(6), info.kaiji, 2))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(7), info.nichiji, 2))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(8), info.raceNum, 2))
        ' Only the first returned row is read. Column 0 is taken as dataKubun and column 1 as
        ' makeDate, so the SQL from getKubunSql must return them in that order.
        dr = cmd1.ExecuteReader()

        Dim dataKubun As String
        Dim makeDate As String
        Dim retValue As Boolean
        If (dr.Read()) Then
            dataKubun = dr.Item(0).ToString()
            makeDate = dr.Item(1).ToString()
            ' makeDate values are compared as text, so the order is only correct when both strings
            ' have the same width.
            If (info.makeDate > makeDate) Then
                retValue = True
            ElseIf (info.makeDate = makeDate) Then
                If (info.dataKubun = dataKubun) Then
                    retValue = False
                Else
                    retValue = True
                End If
            Else
                retValue = False
            End If
        Else
            retValue = True
        End If

        ' The reader must be closed before the next command runs on the same connection, which
        ' happens right after this returns.
        dr.Close()
        Return retValue
    End Function

    Private Function CheckExistParent(ByRef info As JVLink_Stluct.HYOSU2) As Integer
        cmd2.Parameters.Clear()
        SetInfoParentKey(cmd2, info)

        Dim value As Object = cmd2.ExecuteScalar()
        Dim data As String

        ' No result at all counts as a missing row. A DBNull result is a stored row to replace.
        If value Is Nothing Then
            Return 0
        ElseIf System.DBNull.Value.Equals(value) Then
            Return 1
        Else
            data = CType(value, String)
            ' An equal makeDate returns 1, so a resent record with the same makeDate replaces the
            ' stored row. Only a strictly newer stored value returns 2 and blocks the write.
            If (data <= info.makeDate) Then
                Return 1
            Else
                Return 2
            End If
        End If
    End Function

    ''' <summary>
    ''' Follows the same 0/1/2 rules as CheckExistParent, using the child key, which adds kumi to
    ''' the race fields.
    ''' </summary>
    Private Function CheckExistChild(ByRef info As JVLink_Stluct.HYOSU_SANRENTAN) As Integer
        cmd3.Parameters.Clear()
        SetInfoChildKey(cmd3, info)

        Dim value As Object = cmd3.ExecuteScalar()
        Dim data As String

        If value Is Nothing Then
            Return 0
        ElseIf System.DBNull.Value.Equals(value) Then
            Return 1
        Else
            data = CType(value, String)
            If (data <= info.makeDate) Then
                Return 1
            Else
                Return 2
            End If
        End If
    End Function

    ''' <summary>
    ''' Any affected-row count other than exactly 1 raises EveryDbException. This stops the whole
    ''' Add call, including the remaining children and the parent.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.HYOSU2) As Boolean
        'コマンドにパラメータを付加
        cmd4.Parameters.Clear()
        SetInfoParent(cmd4, info)

        Dim reccnt As Integer = cmd4.ExecuteNonQuery()
        If (reccnt <> 1) Then
            Dim ErrorMessage As String = "HYOSU2データのInsertに失敗しました。"
            Throw New EveryDbException(ErrorMessage)
        End If

    End Function

    Public Function InsertDBChild(ByRef info As JVLink_Stluct.HYOSU_SANRENTAN) As Boolean
        'コマンドにパラメータを付加
        cmd5.Parameters.Clear()
        SetInfoChild(cmd5, info)
        Dim reccnt As Integer = cmd5.ExecuteNonQuery()
        If (reccnt <> 1) Then
            Dim ErrorMessage As String = "HYOSU_SANRENTANデータのInsertに失敗しました。"
            Throw New EveryDbException(ErrorMessage)
        End If
    End Function

    ''' <summary>
    ''' Replaces the row by deleting it by key and then inserting the full row. The delete must hit
    ''' exactly one row, or an exception is thrown before the insert. If the insert then throws,
    ''' this method does not undo the delete.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.HYOSU2) As Boolean
        'コマンドにパラメータを付加
        cmd6.Parameters.Clear()
        SetInfoParentKey(cmd6, info)

        'SQL実行
        Dim reccnt As Integer = cmd6.ExecuteNonQuery()
        If (reccnt <> 1) Then
            Dim ErrorMessage As String = "HYOSU2データの削除に失敗しました。"
            Throw New EveryDbException(ErrorMessage)
        End If
        InsertDBParent(info)
    End Function

    ''' <summary>
    ''' Same delete-then-insert replace as UpdateDBParent, keyed by the child key including kumi.
    ''' </summary>
    Public Function UpdateDBChild(ByRef info As JVLink_Stluct.HYOSU_SANRENTAN) As Boolean
        'コマンドにパラメータを付加
        cmd7.Parameters.Clear()
        SetInfoChildKey(cmd7, info)

        'SQL実行
        Dim reccnt As Integer = cmd7.ExecuteNonQuery()
        If (reccnt <> 1) Then
            Dim ErrorMessage As String = "HYOSU_SANRENTANデータの削除に失敗しました。"
            Throw New EveryDbException(ErrorMessage)
        End If
        InsertDBChild(info)
    End Function


    ''' <summary>
    ''' Fills all 32 parameters in paramHYOSU2 index order, each with its field width. Indices 3 to
    ''' 8 are the race key, which SetInfoParentKey and CheckUpdateNeed reuse by the same indices.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HYOSU2)
        With info
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(0), .recordSpec, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(1), .dataKubun, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(2), .makeDate, 8))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(3), .year, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(4), .monthDay, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(5), .jyoCD, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(6), .kaiji, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(7), .nichiji, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(8), .raceNum, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(9), .torokuTosu, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(10), .syussoTosu, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(11), .hatubaiFlag1, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(12), .henkanUma1, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(13), .henkanUma2, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(14), .henkanUma3, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(15), .henkanUma4, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(16), .henkanUma5, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(17), .henkanUma6, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(18), .henkanUma7, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(19), .henkanUma8, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(20), .henkanUma9, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(21), .henkanUma10, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(22), .henkanUma11, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(23), .henkanUma12, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(24), .henkanUma13, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(25), .henkanUma14, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(26), .henkanUma15, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(27), .henkanUma16, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(28), .henkanUma17, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(29), .henkanUma18, 1))
            ' The two totals are the widest fields at 11 characters. Every other field here is 4
            ' characters or fewer.
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(30), .hyoTotal1, 11))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(31), .hyoTotal2, 11))

        End With
    End Sub

    ''' <summary>
    ''' Child rows carry no recordSpec or dataKubun. Index 0 is makeDate, 1 to 6 are the race key, 7
    ''' is kumi, and 8 and 9 are the data fields.
    ''' </summary>
    Public Sub SetInfoChild(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HYOSU_SANRENTAN)
        With info
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(0), .makeDate, 8))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(1), .year, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(2), .monthDay, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(3), .jyoCD, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(4), .kaiji, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(5), .nichiji, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(6), .raceNum, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(7), .kumi, 6))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(8), .hyo, 11))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(9), .ninki, 4))
        End With
    End Sub

    ''' <summary>
    ''' Adds only the six race-key parameters. The select and delete commands it feeds must
    ''' therefore expect exactly these names.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HYOSU2)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU2(8), info.raceNum, 2))
    End Sub

    ''' <summary>
    ''' Starts at index 1, skipping makeDate. kumi at index 7 makes the key unique per child within
    ''' a race.
    ''' </summary>
    Public Sub SetInfoChildKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HYOSU_SANRENTAN)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU_SANRENTAN(7), info.kumi, 6))
    End Sub
End Class
