''' <summary>
''' Loads fixed-length records into two database tables, one class per record kind, each decoding a
''' byte buffer into a record structure and then writing it. Add decodes the buffer, and AddParent
''' asks CheckExistParent for a status: 0 means no row, 1 means replace, and 2 means the stored row
''' is newer. It then inserts, or deletes by key and re-inserts, or skips. Each class keeps its
''' three commands in Shared fields, so constructing another instance rebinds them for all instances
''' to the newer connection. Every call clears a command's parameters before binding, because the
''' commands are reused from record to record.
''' </summary>
Class clsImportBR

    '接続
    Private con As IDbConnection
    'コマンド
    Public Shared cmd1 As IDbCommand '主キーチェック
    ''' <summary>
    ''' Bound with every column by SetInfoParent, and used both for new rows and for the second half
    ''' of a replacement.
    ''' </summary>
    Public Shared cmd2 As IDbCommand '登録
    ''' <summary>
    ''' Bound with the key alone; a replacement is this delete followed by an insert through cmd2,
    ''' not an UPDATE statement.
    ''' </summary>
    Public Shared cmd3 As IDbCommand '更新（主キーにて削除）

    ''' <summary>
    ''' The Shared commands stay Nothing until the first construction, so an instance must exist
    ''' before Add or any other method runs.
    ''' </summary>
    Sub New(ByRef cn As IDbConnection)

        con = cn   '接続設定
        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()
        '主キーチェック用
        cmd1.CommandText = SharedSql.sql.selectSEISAN
        '登録用
        cmd2.CommandText = SharedSql.sql.insertSEISAN
        '更新用（主キーにて削除）
        cmd3.CommandText = SharedSql.sql.deleteSEISAN

    End Sub

    ''' <summary>
    ''' Returns 1 whether the record was written or skipped for being older; database failures reach
    ''' the caller only as exceptions.
    ''' </summary>
    Public Function Add(ByRef bBuff() As Byte) As Integer

        Dim o_JvBR As New JVLink_Stluct.JV_BR
        o_JvBR.SetData(bBuff)

        AddParent(o_JvBR.parentInfo)

        Return 1

    End Function

    ''' <summary>
    ''' True means a row was inserted or replaced; False means the stored row carries a later
    ''' makeDate, so the incoming one is dropped.
    ''' </summary>
    Public Function AddParent(ByRef info As JVLink_Stluct.SEISAN) As Boolean
        Dim returnValue As Boolean = False

        '主キーチェック
        Dim checkKey As Integer = CheckExistParent(info)

        If checkKey = 0 Then
            '新規レコード
            InsertDBParent(info)
            returnValue = True
        ElseIf checkKey = 1 Then
            '更新レコード
            UpdateDBParent(info)
            returnValue = True
        Else
            'すでに処理された未来データがある場合
            returnValue = False
        End If

        Return returnValue

    End Function

    ''' <summary>
    ''' The lookup is keyed by breederCode only, and the code reads its single scalar as the stored
    ''' makeDate.
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.SEISAN) As Integer

        cmd1.Parameters.Clear()
        SetInfoParentKey(cmd1, info)

        Dim o_ret As Object, s_ret As String
        o_ret = cmd1.ExecuteScalar

        ' A missing row comes back as Nothing and is a new record. A row whose makeDate is null
        ' comes back as DBNull and is replaced.
        If o_ret Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(o_ret) Then
            Return 1
        End If

        ' The String comparison below orders fixed-width digit strings correctly. For example,
        ' stored "12345678" against incoming "12345679" gives 1 (replace), and the reverse gives
        ' 2. Equal values give 1, so re-importing the same record rewrites it.
        s_ret = CType(o_ret, String)
        If s_ret <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If

    End Function

    ''' <summary>
    ''' Throws unless exactly one row was inserted, so a key clash or constraint error stops the
    ''' import instead of passing silently.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.SEISAN) As Boolean
        cmd2.Parameters.Clear()
        SetInfoParent(cmd2, info)

        Dim cnt As Integer = cmd2.ExecuteNonQuery()
        If cnt <> 1 Then
            Throw New EveryDbException("SEISANデータのInsertに失敗しました。")
        End If
    End Function

    ''' <summary>
    ''' The delete must remove exactly one row. Zero rows, or several under the key, throw before
    ''' any insert runs. The insert then reuses the insert command with the full column set.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.SEISAN) As Boolean

        cmd3.Parameters.Clear()
        SetInfoParentKey(cmd3, info)

        Dim cnt As Integer = cmd3.ExecuteNonQuery()
        If cnt <> 1 Then
            Throw New EveryDbException("SEISANデータの削除に失敗しました。")
        End If

        ' Runs only after a successful delete. No transaction is opened here, so whether the two
        ' statements commit together depends on the commands' existing transaction.
        InsertDBParent(info)
    End Function

    ''' <summary>
    ''' Parameter names come from paramSEISAN by index 0 to 26, so that array and the insert SQL
    ''' must stay in step. The trailing number given for each field is passed through unchanged to
    ''' EveryDbParameter.create.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.SEISAN)
        With cmd
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(0), info.recordSpec, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(1), info.dataKubun, 1))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(2), info.makeDate, 8))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(3), info.breederCode, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(4), info.breederName_Co, 70))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(5), info.breederName, 70))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(6), info.breederNameKana, 70))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(7), info.breederNameEng, 168))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(8), info.address, 20))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(9), info.h_SetYear, 4))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(10), info.h_HonSyokinTotal, 10))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(11), info.h_FukaSyokin, 10))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(12), info.h_ChakuKaisu1, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(13), info.h_ChakuKaisu2, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(14), info.h_ChakuKaisu3, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(15), info.h_ChakuKaisu4, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(16), info.h_ChakuKaisu5, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(17), info.h_ChakuKaisu6, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(18), info.r_SetYear, 4))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(19), info.r_HonSyokinTotal, 10))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(20), info.r_FukaSyokin, 10))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(21), info.r_ChakuKaisu1, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(22), info.r_ChakuKaisu2, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(23), info.r_ChakuKaisu3, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(24), info.r_ChakuKaisu4, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(25), info.r_ChakuKaisu5, 6))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(26), info.r_ChakuKaisu6, 6))
        End With
    End Sub

    ''' <summary>
    ''' Binds only index 3 (breederCode), the same name the insert uses, so the select and delete
    ''' SQL must refer to the key by that parameter name.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.SEISAN)
        With cmd
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSEISAN(3), info.breederCode, 6))
        End With
    End Sub

End Class

''' <summary>
''' Handles course-change records with the same decode, check, then insert-or-replace flow, but its
''' key spans seven fields instead of one.
''' </summary>
Class clsImportCC

    '接続
    Private con As IDbConnection
    'コマンド
    Public Shared cmd1 As IDbCommand '主キーチェック
    ''' <summary>
    ''' Receives all fifteen columns via SetInfoParent.
    ''' </summary>
    Public Shared cmd2 As IDbCommand '登録
    ''' <summary>
    ''' Receives only the seven key parameters; a replacement deletes by them and then re-inserts
    ''' through cmd2.
    ''' </summary>
    Public Shared cmd3 As IDbCommand '更新（主キーにて削除）

    Sub New(ByRef cn As IDbConnection)

        con = cn   '接続設定
        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()
        '主キーチェック用
        cmd1.CommandText = SharedSql.sql.selectCOURSE_CHANGE
        '登録用
        cmd2.CommandText = SharedSql.sql.insertCOURSE_CHANGE
        '更新用（主キーにて削除）
        cmd3.CommandText = SharedSql.sql.deleteCOURSE_CHANGE

    End Sub

    ''' <summary>
    ''' Always returns 1, even when AddParent skips a record because the stored copy is newer.
    ''' </summary>
    Public Function Add(ByRef bBuff() As Byte) As Integer

        Dim o_jvCC As New JVLink_Stluct.JV_CC
        o_jvCC.SetData(bBuff)

        AddParent(o_jvCC.parentInfo)

        Return 1

    End Function

    ''' <summary>
    ''' Same status mapping as the other class: 0 inserts, 1 replaces, and any other value leaves
    ''' the stored row untouched and returns False.
    ''' </summary>
    Public Function AddParent(ByRef info As JVLink_Stluct.COURSE_CHANGE) As Boolean
        Dim returnValue As Boolean = False

        '主キーチェック
        Dim checkKey As Integer = CheckExistParent(info)

        If checkKey = 0 Then
            '新規レコード
            InsertDBParent(info)
            returnValue = True
        ElseIf checkKey = 1 Then
            '更新レコード
            UpdateDBParent(info)
            returnValue = True
        Else
            'すでに処理された未来データがある場合
            returnValue = False
        End If

        Return returnValue

    End Function

    ''' <summary>
    ''' A missing row (Nothing) means a new record. A DBNull makeDate is treated as replaceable.
    ''' Otherwise the stored makeDate is compared with the incoming one as strings, with ties going
    ''' to replace.
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.COURSE_CHANGE) As Integer

        cmd1.Parameters.Clear()
        SetInfoParentKey(cmd1, info)

        Dim o_ret As Object, s_ret As String
        o_ret = cmd1.ExecuteScalar

        If o_ret Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(o_ret) Then
            Return 1
        End If

        s_ret = CType(o_ret, String)
        If s_ret <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If

    End Function

    ''' <summary>
    ''' Exactly one affected row is required; any other count raises an exception naming the table.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.COURSE_CHANGE) As Boolean
        cmd2.Parameters.Clear()
        SetInfoParent(cmd2, info)

        Dim cnt As Integer = cmd2.ExecuteNonQuery()
        If cnt <> 1 Then
            Throw New EveryDbException("COURSE_CHANGEデータのInsertに失敗しました。")
        End If
    End Function

    ''' <summary>
    ''' Deletes the keyed row and then inserts the new one. A failed delete throws before the
    ''' insert, so the existing row is kept.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.COURSE_CHANGE) As Boolean

        cmd3.Parameters.Clear()
        SetInfoParentKey(cmd3, info)

        Dim cnt As Integer = cmd3.ExecuteNonQuery()
        If cnt <> 1 Then
            Throw New EveryDbException("COURSE_CHANGEデータの削除に失敗しました。")
        End If

        InsertDBParent(info)
    End Function

    ''' <summary>
    ''' Binds indices 0 to 14 of paramCOURSE_CHANGE in order, so that array and the insert statement
    ''' must list the same parameters.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.COURSE_CHANGE)
        With cmd
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(0), info.recordSpec, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(1), info.dataKubun, 1))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(2), info.makeDate, 8))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(3), info.year, 4))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(4), info.monthDay, 4))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(5), info.jyoCD, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(6), info.kaiji, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(7), info.nichiji, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(8), info.raceNum, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(9), info.happyoTime, 8))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(10), info.atoKyori, 4))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(11), info.atoTruckCD, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(12), info.maeKyori, 4))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(13), info.maeTruckCD, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(14), info.jiyuCD, 1))
        End With
    End Sub

    ''' <summary>
    ''' The key uses indices 3 to 9 and includes happyoTime. Announcements for the same race at
    ''' different times therefore count as separate rows, and only an identical time triggers the
    ''' makeDate comparison.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.COURSE_CHANGE)
        With cmd
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(3), info.year, 4))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(4), info.monthDay, 4))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(5), info.jyoCD, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(6), info.kaiji, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(7), info.nichiji, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(8), info.raceNum, 2))
            .Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCOURSE_CHANGE(9), info.happyoTime, 8))
        End With
    End Sub

End Class
