''' <summary>
''' Imports AV records into the TORIKESI_JYOGAI table. Add parses the raw bytes into a JV_AV
''' structure and passes its parentInfo to AddParent. AddParent asks CheckExistParent whether a row
''' with the same key exists and how its makeDate compares. A missing row is inserted, an older or
''' equal row is replaced by a delete followed by an insert, and a newer row is left alone. The
''' three commands are created in the constructor and reused with fresh parameters for each record.
''' </summary>
Friend Class clsImportAV

    Private con As System.Data.IDbConnection

    ''' <summary>
    ''' Shared fields: each new instance overwrites them with commands on its own connection. Every
    ''' instance therefore uses the latest constructor's commands, and Add cannot run before some
    ''' constructor has.
    ''' </summary>
    Public Shared cmd1 As System.Data.IDbCommand
    Public Shared cmd2 As System.Data.IDbCommand
    Public Shared cmd3 As System.Data.IDbCommand

    Sub New(ByRef cn As System.Data.IDbConnection)
        con = cn
        '検索用SQL文のセット
        cmd1 = Me.con.CreateCommand
        cmd2 = Me.con.CreateCommand
        cmd3 = Me.con.CreateCommand

        cmd1.CommandText = SharedSql.sql.selectTORIKESI_JYOGAI
        cmd2.CommandText = SharedSql.sql.insertTORIKESI_JYOGAI
        cmd3.CommandText = SharedSql.sql.deleteTORIKESI_JYOGAI
    End Sub

    Public Function Add(ByRef bBuff() As Byte) As Integer

        'JV_AV構造体に分割
        Dim data As JVLink_Stluct.JV_AV
        data = New JVLink_Stluct.JV_AV

        Call data.SetData(bBuff)

        'DB更新(Insert or update)
        Call AddParent(data.parentInfo)

        ' Returns 1 even when AddParent skipped the record, so the caller cannot tell a skip from
        ' a write.
        Return 1
    End Function

    Public Function AddParent(ByRef info As JVLink_Stluct.TORIKESI_JYOGAI) As Boolean

        Dim ret As Boolean = False
        Select Case CheckExistParent(info)
            Case 0
                'insert
                Call InsertDBParent(info)
                ret = True
            Case 1
                'update
                Call UpdateDBParent(info)
                ret = True
            Case Else
                '更新しない
                ret = False
        End Select

        Return ret
    End Function

    Private Function CheckExistParent(ByRef info As JVLink_Stluct.TORIKESI_JYOGAI) As Integer

        cmd1.Parameters.Clear()
        Call SetInfoParentKey(cmd1, info)

        Dim ret As Object = cmd1.ExecuteScalar
        ' ExecuteScalar returns Nothing when the query yields no row, so 0 means insert. A row
        ' whose first column is NULL returns DBNull and is treated as outdated, so it is replaced.
        If ret Is Nothing Then 'NULL
            Return 0
        ElseIf System.DBNull.Value.Equals(ret) Then
            Return 1
        End If

        Dim strData As String = CStr(ret)

        ' The stored and incoming makeDate are compared as text. Stored "12345678" against
        ' incoming "12345679" gives 1 (replace), and equal values also give 1, so re-importing a
        ' record rewrites it. A larger stored value gives 2 and the record is skipped.
        If strData <= info.makeDate Then
            Return 1 'update
        Else
            Return 2 'Nop
        End If

    End Function

    Public Function InsertDBParent(ByRef info As JVLink_Stluct.TORIKESI_JYOGAI) As Boolean
        cmd2.Parameters.Clear()
        Call SetInfoParent(cmd2, info)

        Dim ret As Integer = cmd2.ExecuteNonQuery
        ' Exactly one inserted row is required. Any other count raises EveryDbException, which
        ' SetData in clsDBImport wraps with the file name and the record text.
        If ret <> 1 Then
            Dim msg As String = "TORIKESI_JYOGAIデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        End If
    End Function

    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.TORIKESI_JYOGAI) As Boolean
        Dim ret As Integer
        cmd3.Parameters.Clear()
        Call SetInfoParentKey(cmd3, info)
        ' Update is a delete by key followed by a fresh insert. If the key matched zero or several
        ' rows, the error is raised after the delete has run and before the insert.
        ret = cmd3.ExecuteNonQuery
        If ret <> 1 Then
            Dim msg As String = "TORIKESI_JYOGAIデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        End If
        Call InsertDBParent(info)
    End Function

    Public Sub SetInfoParent(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.TORIKESI_JYOGAI)
        'For Insert
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(9), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(10), info.umaban, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(11), info.bamei, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(12), info.jiyuKubun, 3))
    End Sub

    Public Sub SetInfoParentKey(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.TORIKESI_JYOGAI)
        'For SELECT、DELETE 文用
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTORIKESI_JYOGAI(10), info.umaban, 2))
    End Sub

End Class
