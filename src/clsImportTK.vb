''' <summary>
''' Imports one fixed-layout record into two tables: one parent row, plus any number of child rows
''' whose key adds num to the parent's six key fields. Add fills a JV_TK from the byte buffer,
''' upserts each child and then the parent. Each upsert first runs a scalar lookup by key and
''' compares the stored makeDate with the incoming one. Depending on the result, it inserts, deletes
''' and reinserts, or leaves the stored row alone. Six commands are created once over a single
''' connection and reused, with their parameters cleared before each run. Because they sit in Shared
''' fields, every instance uses the commands made by the most recent constructor.
''' </summary>
Class clsImportTK
    Private con As IDbConnection

    ''' <summary>
    ''' cmd1 and cmd2 fetch the stored makeDate by key, cmd3 and cmd4 insert full rows, and cmd5 and
    ''' cmd6 delete by key; between calls only their parameters change, never the text set in New.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand
    Public Shared cmd4 As IDbCommand
    Public Shared cmd5 As IDbCommand
    Public Shared cmd6 As IDbCommand


    Public Sub New(ByRef cn As IDbConnection)
        ' The six commands are created from this connection, so all reads and writes of this class
        ' go through it.
        con = cn

        cmd1 = con.CreateCommand
        cmd2 = con.CreateCommand
        cmd3 = con.CreateCommand
        cmd4 = con.CreateCommand
        cmd5 = con.CreateCommand
        cmd6 = con.CreateCommand

        ' The SetInfo methods below add each command's parameters: full value sets for the
        ' inserts, key-only sets for the lookups and deletes.
        cmd1.CommandText = SharedSql.sql.selectTOKU_RACE
        cmd2.CommandText = SharedSql.sql.selectTOKU
        cmd3.CommandText = SharedSql.sql.insertTOKU_RACE
        cmd4.CommandText = SharedSql.sql.insertTOKU
        cmd5.CommandText = SharedSql.sql.deleteTOKU_RACE
        cmd6.CommandText = SharedSql.sql.deleteTOKU
    End Sub

    Public Function Add(ByRef bBuff As Byte()) As Integer
        Dim udt As New JVLink_Stluct.JV_TK
        ' SetData fills both parentInfo and the childInfo array from the raw bytes before anything
        ' is written.
        udt.SetData(bBuff)

        ' Children are written before the parent; an empty childInfo skips the loop and only the
        ' parent is processed.
        For i As Integer = 0 To udt.childInfo.Length - 1
            AddChild(udt.childInfo(i))
        Next

        AddParent(udt.parentInfo)

        ' The count covers records processed, not rows written: rows skipped as older still count,
        ' so three children give 4.
        Return 1 + udt.childInfo.Length
    End Function

    Public Function AddParent(ByRef info As JVLink_Stluct.TOKU_RACE) As Boolean
        Dim Ret As Boolean = False
        ' Any result other than 0 or 1 falls to the Else branch, which writes nothing and returns
        ' False.
        Dim check As Integer = CheckExistParent(info)
        If check = 0 Then
            InsertDBParent(info)
            Ret = True
        ElseIf check = 1 Then
            ' The update is a delete by key followed by an insert of the full row, never an
            ' in-place change.
            UpdateDBParent(info)
            Ret = True
        Else
            Ret = False
        End If
        Return Ret
    End Function

    Public Function AddChild(ByRef info As JVLink_Stluct.TOKU) As Boolean
        Dim Ret As Boolean = False
        ' Same three-way decision as AddParent, but the lookup key also includes num, so each
        ' child is judged on its own.
        Dim check As Integer = CheckExistChild(info)
        If check = 0 Then
            InsertDBChild(info)
            Ret = True
        ElseIf check = 1 Then
            UpdateDBChild(info)
            Ret = True
        Else
            Ret = False
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Result codes: 0 means no stored row. 1 means the stored makeDate is null, equal or older,
    ''' so the row is replaced. 2 means the stored makeDate is newer, so the row is kept.
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.TOKU_RACE) As Integer
        ' The same command object is reused on every call, so without clearing, parameters from
        ' the previous record would pile up ahead of the new ones.
        cmd1.Parameters.Clear()
        SetInfoParentKey(cmd1, info)
        ' ExecuteScalar yields Nothing when no row matches and DBNull.Value when a row exists but
        ' its makeDate column is null; the two are told apart here.
        Dim obj As Object = cmd1.ExecuteScalar()
        If obj Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(obj) Then
            Return 1
        End If
        Dim data As String = CStr(obj)
        ' This is a string comparison; for equal-length digit strings it follows numeric order, so
        ' a stored "00000099" against an incoming "00000100" gives 1 and the row is replaced;
        ' equal values also replace.
        If data <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If
    End Function

    ''' <summary>
    ''' Mirrors CheckExistParent with cmd2 and the child key including num, and its result codes
    ''' mean the same.
    ''' </summary>
    Private Function CheckExistChild(ByRef info As JVLink_Stluct.TOKU) As Integer
        cmd2.Parameters.Clear()
        SetInfoChildKey(cmd2, info)
        Dim obj As Object = cmd2.ExecuteScalar()
        If obj Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(obj) Then
            Return 1
        End If
        Dim data As String = CStr(obj)
        If data <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If
    End Function

    Public Function InsertDBParent(ByRef info As JVLink_Stluct.TOKU_RACE) As Boolean
        cmd3.Parameters.Clear()
        SetInfoParent(cmd3, info)

        ' ExecuteNonQuery returns the affected row count; anything but exactly one is raised as
        ' EveryDbException, which no caller here catches, so it ends Add.
        Dim iRet As Integer = cmd3.ExecuteNonQuery()

        If iRet <> 1 Then
            Throw New EveryDbException("TOKU_RACEデータのInsertに失敗しました。")
        End If
    End Function

    ''' <summary>
    ''' Child counterpart of InsertDBParent, on cmd4 with the seventeen parameters from
    ''' SetInfoChild.
    ''' </summary>
    Public Function InsertDBChild(ByRef info As JVLink_Stluct.TOKU) As Boolean
        cmd4.Parameters.Clear()
        SetInfoChild(cmd4, info)

        Dim iRet As Integer = cmd4.ExecuteNonQuery()

        If iRet <> 1 Then
            Throw New EveryDbException("TOKUデータのInsertに失敗しました。")
        End If
    End Function

    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.TOKU_RACE) As Boolean
        cmd5.Parameters.Clear()
        SetInfoParentKey(cmd5, info)
        ' The delete must remove exactly one row before the reinsert; zero or several rows throw
        ' and nothing is inserted, and if the following insert throws, the deleted row is not
        ' restored here.
        Dim iRet As Integer = cmd5.ExecuteNonQuery()
        If iRet = 1 Then
            InsertDBParent(info)
        Else
            Throw New EveryDbException("TOKU_RACEデータの削除に失敗しました。")
        End If
    End Function

    Public Function UpdateDBChild(ByRef info As JVLink_Stluct.TOKU) As Boolean
        cmd6.Parameters.Clear()
        SetInfoChildKey(cmd6, info)
        ' Because the child key includes num, only that one child row is deleted and reinserted;
        ' its sibling rows are untouched.
        Dim iRet As Integer = cmd6.ExecuteNonQuery()
        If iRet = 1 Then
            InsertDBChild(info)
        Else
            Throw New EveryDbException("TOKUデータの削除に失敗しました。")
        End If
    End Function

    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.TOKU_RACE)
        ' Adds thirty-six parameters, indices 0 through 35 of paramTOKU_RACE, in index order, each
        ' from one TOKU_RACE field with a fixed integer.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(9), info.youbiCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(10), info.tokuNum, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(11), info.hondai, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(12), info.fukudai, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(13), info.kakko, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(14), info.hondaiEng, 120))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(15), info.fukudaiEng, 120))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(16), info.kakkoEng, 120))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(17), info.ryakusyo10, 20))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(18), info.ryakusyo6, 12))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(19), info.ryakusyo3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(20), info.kubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(21), info.nkai, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(22), info.gradeCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(23), info.syubetuCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(24), info.kigoCD, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(25), info.jyuryoCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(26), info.jyokenCD1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(27), info.jyokenCD2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(28), info.jyokenCD3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(29), info.jyokenCD4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(30), info.jyokenCD5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(31), info.kyori, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(32), info.trackCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(33), info.courseKubunCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(34), info.handiDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(35), info.torokuTosu, 3))
    End Sub
    ''' <summary>
    ''' Adds indices 0 through 16 of paramTOKU; a child row carries makeDate, which the lookup
    ''' compares, but no recordSpec or dataKubun.
    ''' </summary>
    Public Sub SetInfoChild(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.TOKU)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(0), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(7), info.num, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(8), info.kettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(9), info.bamei, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(10), info.umaKigoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(11), info.sexCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(12), info.tozaiCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(13), info.chokyosiCode, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(14), info.chokyosiRyakusyo, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(15), info.futan, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(16), info.koryu, 1))
    End Sub
    ''' <summary>
    ''' Uses indices 3 to 8, the same names SetInfoParent gives these fields; lookup and delete both
    ''' use this subset, so they address the same parent row.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.TOKU_RACE)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU_RACE(8), info.raceNum, 2))
    End Sub

    ''' <summary>
    ''' Indices 1 to 7: the parent's six key fields plus num, shared by the cmd2 lookup and the cmd6
    ''' delete so both target one child row.
    ''' </summary>
    Public Sub SetInfoChildKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.TOKU)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramTOKU(7), info.num, 3))
    End Sub
End Class
