''' <summary>
''' Imports WE records (天候馬場状態) into TENKO_BABA, one row per meeting day, happyoTime and henkoID.
''' A stored row is replaced when the record's makeDate is the same or newer, and kept when it is
''' newer than the record.
''' </summary>
Class clsImportWE

    Private con As IDbConnection

    ''' <summary>
    ''' Shared like the other importers' commands: every New rebinds them to its connection.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand

    Sub New(ByRef cn As IDbConnection)
        con = cn
        cmd1 = con.CreateCommand
        cmd2 = con.CreateCommand
        cmd3 = con.CreateCommand

        cmd1.CommandText = SharedSql.sql.selectTENKO_BABA
        cmd2.CommandText = SharedSql.sql.insertTENKO_BABA
        cmd3.CommandText = SharedSql.sql.deleteTENKO_BABA
    End Sub

    ''' <summary>
    ''' Stores one WE record. Returns 1 whether the row was inserted, replaced or kept.
    ''' </summary>
    ''' <param name="bBuff">WEレコードの内容が入ったバイト配列</param>
    Function Add(ByRef bBuff() As Byte) As Integer
        Dim data As New JVLink_Stluct.JV_WE
        data.SetData(bBuff)

        AddParent(data.parentInfo)

        Return 1
    End Function

    ''' <summary>
    ''' Returns True when a row was inserted or replaced, False when the stored row is newer.
    ''' </summary>
    Function AddParent(ByRef info As JVLink_Stluct.TENKO_BABA) As Boolean
        Dim ret As Boolean = False
        Select Case CheckExistParent(info)
            Case 0
                InsertDBParent(info)
                ret = True
            Case 1
                UpdateDBParent(info)
                ret = True
            Case Else
                ret = False
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' 0: no row for the key, 1: the stored makeDate is the same or older, 2: it is newer.
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.TENKO_BABA) As Integer
        cmd1.Parameters.Clear()
        SetInfoParentKey(cmd1, info)

        Dim md As Object = cmd1.ExecuteScalar
        If md Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(md) Then
            Return 1
        End If

        ' makeDate is an 8-digit YYYYMMDD text, so comparing the strings compares the dates.
        If CStr(md) <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If
    End Function

    Public Function InsertDBParent(ByRef info As JVLink_Stluct.TENKO_BABA) As Boolean
        cmd2.Parameters.Clear()
        SetInfoParent(cmd2, info)

        If cmd2.ExecuteNonQuery() <> 1 Then
            Throw New EveryDbException("TENKO_BABAデータのInsertに失敗しました。")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Deletes the stored row for the key, then inserts the record. The delete must remove
    ''' exactly one row.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.TENKO_BABA) As Boolean
        cmd3.Parameters.Clear()
        SetInfoParentKey(cmd3, info)

        If cmd3.ExecuteNonQuery() <> 1 Then
            Throw New EveryDbException("TENKO_BABAデータの削除に失敗しました。")
        End If

        Return InsertDBParent(info)
    End Function

    ''' <summary>
    ''' All 16 columns of insertTENKO_BABA, in its placeholder order (paramTENKO_BABA indexes 0 to
    ''' 15).
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.TENKO_BABA)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(8), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(9), info.henkoID, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(10), info.atoTenkoCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(11), info.atoSibaBabaCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(12), info.atoDirtBabaCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(13), info.maeTenkoCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(14), info.maeSibaBabaCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(15), info.maeDirtBabaCD, 1))
    End Sub

    ''' <summary>
    ''' The key is the meeting day plus happyoTime and henkoID (indexes 3 to 9), as in
    ''' selectTENKO_BABA and deleteTENKO_BABA, so each announcement is a row of its own.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.TENKO_BABA)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(8), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTENKO_BABA(9), info.henkoID, 1))
    End Sub

End Class
