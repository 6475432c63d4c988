''' <summary>
''' Imports BN records into the BANUSI table, keyed by banusiCode alone. Add parses the bytes into a
''' JV_BN structure and hands its parentInfo to AddParent, which uses CheckExistParent to choose
''' insert, replace or skip. A replace deletes the row by banusiCode and then inserts the new
''' values. A record is skipped only when the stored makeDate is greater than the incoming one. The
''' flow matches clsImportAV; only the table, the SQL texts and the parameter set differ.
''' </summary>
Friend Class clsImportBN

    Private con As System.Data.IDbConnection

    ''' <summary>
    ''' Shared fields: every new clsImportBN overwrites them with commands on its own connection,
    ''' and Add depends on some constructor having run first.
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

        cmd1.CommandText = SharedSql.sql.selectBANUSI
        cmd2.CommandText = SharedSql.sql.insertBANUSI
        cmd3.CommandText = SharedSql.sql.deleteBANUSI
    End Sub

    Public Function Add(ByRef bBuff() As Byte) As Integer

        'JV_BN構造体に分割
        Dim data As JVLink_Stluct.JV_BN
        data = New JVLink_Stluct.JV_BN

        Call data.SetData(bBuff)

        'DB更新(Insert or update)
        Call AddParent(data.parentInfo)

        ' Returns 1 whether or not AddParent wrote anything.
        Return 1
    End Function

    Public Function AddParent(ByRef info As JVLink_Stluct.BANUSI) As Boolean

        Dim ret As Boolean = False
        ' A result of 0 inserts and 1 deletes then re-inserts. A result of 2, meaning a newer row
        ' is already stored, leaves the table unchanged and returns False, which Add ignores.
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

    Private Function CheckExistParent(ByRef info As JVLink_Stluct.BANUSI) As Integer

        cmd1.Parameters.Clear()
        Call SetInfoParentKey(cmd1, info)

        Dim ret As Object = cmd1.ExecuteScalar
        ' No row gives Nothing and leads to an insert. A NULL first column gives DBNull and leads
        ' to a replace.
        If ret Is Nothing Then 'NULL
            Return 0
        ElseIf System.DBNull.Value.Equals(ret) Then
            Return 1
        End If

        Dim strData As String = CStr(ret)

        ' Text comparison of equal-width digit strings orders them numerically. For example,
        ' stored "00000150" against incoming "00000200" gives 1, while stored "00000300" gives 2.
        If strData <= info.makeDate Then
            Return 1 'update
        Else
            Return 2 'Nop
        End If

    End Function

    Public Function InsertDBParent(ByRef info As JVLink_Stluct.BANUSI) As Boolean
        cmd2.Parameters.Clear()
        Call SetInfoParent(cmd2, info)

        Dim ret As Integer = cmd2.ExecuteNonQuery
        ' Exactly one inserted row is required, or EveryDbException is raised for clsDBImport to
        ' wrap.
        If ret <> 1 Then
            Dim msg As String = "BANUSIデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        End If
    End Function

    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.BANUSI) As Boolean
        Dim ret As Integer
        cmd3.Parameters.Clear()
        Call SetInfoParentKey(cmd3, info)
        ' The delete must remove exactly one row for this banusiCode, otherwise the error is
        ' raised before the new values are inserted.
        ret = cmd3.ExecuteNonQuery
        If ret <> 1 Then
            Dim msg As String = "BANUSIデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        End If
        Call InsertDBParent(info)
    End Function

    Public Sub SetInfoParent(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.BANUSI)
        'For Insert
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(3), info.banusiCode, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(4), info.banusiName_Co, 64))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(5), info.banusiName, 64))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(6), info.banusiNameKana, 50))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(7), info.banusiNameEng, 100))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(8), info.fukusyoku, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(9), info.h_SetYear, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(10), info.h_HonSyokinTotal, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(11), info.h_FukaSyokin, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(12), info.h_ChakuKaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(13), info.h_ChakuKaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(14), info.h_ChakuKaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(15), info.h_ChakuKaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(16), info.h_ChakuKaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(17), info.h_ChakuKaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(18), info.r_SetYear, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(19), info.r_HonSyokinTotal, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(20), info.r_FukaSyokin, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(21), info.r_ChakuKaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(22), info.r_ChakuKaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(23), info.r_ChakuKaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(24), info.r_ChakuKaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(25), info.r_ChakuKaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(26), info.r_ChakuKaisu6, 6))
    End Sub

    ''' <summary>
    ''' Only banusiCode (index 3) is bound, so select and delete match on that one column, and the
    ''' delete expects exactly one row per code.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.BANUSI)
        'For SELECT、DELETE 文用
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBANUSI(3), info.banusiCode, 6))
    End Sub
End Class
