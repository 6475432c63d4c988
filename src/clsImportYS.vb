''' <summary>
''' Imports YS records (開催スケジュール) into SCHEDULE, one row per meeting day at one course.
''' A stored row is replaced when the record's makeDate is the same or newer, and kept when it is
''' newer than the record.
''' </summary>
Class clsImportYS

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

        cmd1.CommandText = SharedSql.sql.selectSCHEDULE
        cmd2.CommandText = SharedSql.sql.insertSCHEDULE
        cmd3.CommandText = SharedSql.sql.deleteSCHEDULE
    End Sub

    ''' <summary>
    ''' Stores one YS record. Returns 1 whether the row was inserted, replaced or kept.
    ''' </summary>
    ''' <param name="bBuff">YSレコードの内容が入ったバイト配列</param>
    Function Add(ByRef bBuff() As Byte) As Integer
        Dim data As New JVLink_Stluct.JV_YS
        data.SetData(bBuff)

        AddParent(data.parentInfo)

        Return 1
    End Function

    ''' <summary>
    ''' Returns True when a row was inserted or replaced, False when the stored row is newer.
    ''' </summary>
    Function AddParent(ByRef info As JVLink_Stluct.SCHEDULE) As Boolean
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
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.SCHEDULE) As Integer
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

    Public Function InsertDBParent(ByRef info As JVLink_Stluct.SCHEDULE) As Boolean
        cmd2.Parameters.Clear()
        SetInfoParent(cmd2, info)

        If cmd2.ExecuteNonQuery() <> 1 Then
            Throw New EveryDbException("SCHEDULEデータのInsertに失敗しました。")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Deletes the stored row for the key, then inserts the record. The delete must remove
    ''' exactly one row.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.SCHEDULE) As Boolean
        cmd3.Parameters.Clear()
        SetInfoParentKey(cmd3, info)

        If cmd3.ExecuteNonQuery() <> 1 Then
            Throw New EveryDbException("SCHEDULEデータの削除に失敗しました。")
        End If

        Return InsertDBParent(info)
    End Function

    ''' <summary>
    ''' All 45 columns of insertSCHEDULE, in its placeholder order (paramSCHEDULE indexes 0 to 44):
    ''' the day key, youbiCD, then three jyusyo groups of twelve.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.SCHEDULE)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(8), info.youbiCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(9), info.jyusyo1TokuNum, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(10), info.jyusyo1Hondai, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(11), info.jyusyo1Ryakusyo10, 20))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(12), info.jyusyo1Ryakusyo6, 12))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(13), info.jyusyo1Ryakusyo3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(14), info.jyusyo1Nkai, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(15), info.jyusyo1GradeCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(16), info.jyusyo1SyubetuCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(17), info.jyusyo1KigoCD, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(18), info.jyusyo1JyuryoCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(19), info.jyusyo1Kyori, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(20), info.jyusyo1TrackCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(21), info.jyusyo2TokuNum, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(22), info.jyusyo2Hondai, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(23), info.jyusyo2Ryakusyo10, 20))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(24), info.jyusyo2Ryakusyo6, 12))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(25), info.jyusyo2Ryakusyo3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(26), info.jyusyo2Nkai, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(27), info.jyusyo2GradeCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(28), info.jyusyo2SyubetuCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(29), info.jyusyo2KigoCD, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(30), info.jyusyo2JyuryoCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(31), info.jyusyo2Kyori, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(32), info.jyusyo2TrackCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(33), info.jyusyo3TokuNum, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(34), info.jyusyo3Hondai, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(35), info.jyusyo3Ryakusyo10, 20))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(36), info.jyusyo3Ryakusyo6, 12))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(37), info.jyusyo3Ryakusyo3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(38), info.jyusyo3Nkai, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(39), info.jyusyo3GradeCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(40), info.jyusyo3SyubetuCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(41), info.jyusyo3KigoCD, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(42), info.jyusyo3JyuryoCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(43), info.jyusyo3Kyori, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(44), info.jyusyo3TrackCD, 2))
    End Sub

    ''' <summary>
    ''' The key is the meeting day: year, monthDay, jyoCD, kaiji and nichiji (indexes 3 to 7), as in
    ''' selectSCHEDULE and deleteSCHEDULE.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.SCHEDULE)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSCHEDULE(7), info.nichiji, 2))
    End Sub

End Class
