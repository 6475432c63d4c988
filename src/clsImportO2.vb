' Imports one umaren odds record from a raw byte buffer into a head table and a per-combination
' table, writing only rows whose stored copy is missing or not newer. Add first decodes just the
' common header and asks CheckUpdateNeed whether the record supersedes what is stored. Only then
' does it decode the full record, pass every combination row through AddChild and finally the head
' row through AddParent. Each Add method gets a 0/1/2 verdict from a CheckExist method, then
' inserts, deletes and reinserts, or skips. All seven commands are Shared and created by the
' constructor on one connection, so an instance must be constructed before any other call.
Imports System.IO
Class clsImportO2
    ''' <summary>
    ''' Connection the seven commands are created on; every statement in the class runs through
    ''' those Shared commands rather than through this field directly.
    ''' </summary>
    Private con As IDbConnection
    ''' <summary>
    ''' Reader for the cmd1 lookup, opened and closed inside CheckUpdateNeed.
    ''' </summary>
    Private dr As IDataReader
    Private count As Integer = 0

    ''' <summary>
    ''' Shared across all instances, so each constructor call replaces all seven commands with ones
    ''' on its own connection, also for instances built earlier. cmd1 reads the stored kubun and
    ''' make date, cmd2 and cmd3 read a stored make date, cmd4 and cmd5 insert, and cmd6 and cmd7
    ''' delete.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand
    Public Shared cmd4 As IDbCommand
    Public Shared cmd5 As IDbCommand
    Public Shared cmd6 As IDbCommand
    Public Shared cmd7 As IDbCommand
    Public Sub New(ByRef cn As IDbConnection)

        con = cn

        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()
        cmd4 = con.CreateCommand()
        cmd5 = con.CreateCommand()
        cmd6 = con.CreateCommand()
        cmd7 = con.CreateCommand()

        ' Command texts are set once here and reused for every record; only the parameters change
        ' per call, which is why each method clears them before binding.
        cmd1.CommandText = clsSql.getKubunSql("ODDS_UMAREN_HEAD")
        cmd2.CommandText = SharedSql.sql.selectODDS_UMAREN_HEAD
        cmd3.CommandText = SharedSql.sql.selectODDS_UMAREN
        cmd4.CommandText = SharedSql.sql.insertODDS_UMAREN_HEAD
        cmd5.CommandText = SharedSql.sql.insertODDS_UMAREN
        cmd6.CommandText = SharedSql.sql.deleteODDS_UMAREN_HEAD
        cmd7.CommandText = SharedSql.sql.deleteODDS_UMAREN


    End Sub

    ''' <summary>
    ''' Returns 0 when the header shows the stored data is at least as current, otherwise 1 plus the
    ''' number of combination rows, e.g. 1 + 153 = 154 for 153 children, whether each row was
    ''' written or skipped.
    ''' </summary>
    Public Function Add(ByRef bBuff() As Byte) As Integer

        Dim infoKey As JVLink_Stluct.KUBUN_HEAD

        ' Only the common header part of the buffer is decoded here, so a record that is not
        ' needed is rejected before the full record is decoded.
        infoKey = New JVLink_Stluct.KUBUN_HEAD
        infoKey.SetData(bBuff)
        If CheckUpdateNeed(infoKey) = False Then
            Return 0
        End If

        Dim info As JVLink_Stluct.JV_O2
        info = New JVLink_Stluct.JV_O2
        ' The same buffer is decoded again as the full record, giving one head row and an array of
        ' combination rows.
        info.SetData(bBuff)

        'Child

        Dim i As Integer

        ' Children are written before the head; an exception from any child write leaves Add
        ' before AddParent runs, so the head row stays as it was.
        For i = 0 To info.childInfo.Length - 1
            Me.AddChild(info.childInfo(i))
        Next i

        'Parent
        Me.AddParent(info.parentInfo)

        'Return Count
        Return 1 + info.childInfo.Length

    End Function

    ''' <summary>
    ''' Returns True when the head row was inserted or replaced and False when the stored row has a
    ''' later make date; database failures surface as EveryDbException from the insert or delete.
    ''' </summary>
    Public Function AddParent(ByRef info As JVLink_Stluct.ODDS_UMAREN_HEAD) As Boolean

        Dim res As Boolean = False

        Dim flg As Integer

        flg = CheckExistParent(info)

        If flg = 0 Then
            'insert
            Me.InsertDBParent(info)
            res = True
        ElseIf flg = 1 Then
            'update
            Me.UpdateDBParent(info)
            res = True
        Else
            'insert/update không cần thiết
            res = False
        End If

        Return res

    End Function

    ''' <summary>
    ''' Same decision as AddParent but for one combination row, whose lookup key adds the
    ''' combination to the race key.
    ''' </summary>
    Public Function AddChild(ByRef info As JVLink_Stluct.ODDS_UMAREN) As Boolean

        Dim res As Boolean = False
        Dim flg As Integer

        flg = CheckExistChild(info)

        If flg = 0 Then
            'insert
            Me.InsertDBChild(info)
            res = True
        ElseIf flg = 1 Then
            'update
            Me.UpdateDBChild(info)
            res = True
        Else
            'insert/update không cần thiết
            res = False
        End If

        Return res

    End Function

    ''' <summary>
    ''' Decides from the stored kubun and make date for the race key whether the incoming record
    ''' should be imported. No stored row gives True; a larger incoming make date gives True and a
    ''' smaller one False. With equal make dates, kubun "1" always gives True, an unchanged kubun
    ''' gives False and any other kubun gives True.
    ''' </summary>
    Private Function CheckUpdateNeed(ByRef info As JVLink_Stluct.KUBUN_HEAD) As Boolean


        ' Binds the six race-key fields under the head parameter names at indexes 3 to 8, the same
        ' names SetInfoParentKey uses.
        cmd1.Parameters.Clear()
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(3), info.year, 4))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(4), info.monthDay, 4))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(5), info.jyoCD, 2))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(6), info.kaiji, 2))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(7), info.nichiji, 2))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(8), info.raceNum, 2))

        dr = cmd1.ExecuteReader()

        Dim res As Boolean

        If dr.Read() Then

            Dim strDataKubun As String
            Dim strMakeDate As String


            ' Column 0 is read as the stored kubun and column 1 as the stored make date, both as
            ' strings for the comparisons below.
            strDataKubun = dr(0).ToString()
            strMakeDate = dr(1).ToString()


            ' Make dates are compared as strings, which matches numeric order only while both are
            ' digit strings of the same length, e.g. "12345678" > "12345677" gives True.
            If info.makeDate > strMakeDate Then
                res = True
            ElseIf info.makeDate = strMakeDate Then

                ' With equal make dates, incoming kubun "1" re-imports even when the stored kubun
                ' is also "1", because this test comes before the equality test.
                If info.dataKubun = "1" Then
                    res = True
                ElseIf info.dataKubun = strDataKubun Then
                    res = False
                Else
                    res = True
                End If
            Else
                res = False
            End If


        Else
            res = True
        End If


        ' Closed before returning so the reader is not left open while the other commands run on
        ' the same connection.
        dr.Close()

        Return res

    End Function

    ''' <summary>
    ''' Returns 0 when no head row exists for the race key, 1 when the stored make date is not later
    ''' than the incoming one, and 2 when it is later; equal dates give 1, so a resent record
    ''' replaces the row.
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.ODDS_UMAREN_HEAD) As Integer

        cmd2.Parameters.Clear()
        SetInfoParentKey(cmd2, info)

        '0:No Data 1:MakeDate=< 2: MakeDate>
        Dim o As Object
        Dim strMakeDate As String

        ' ExecuteScalar yields Nothing when no row matches and DBNull when the column is null;
        ' the first counts as no data, the second as a row to replace.
        o = cmd2.ExecuteScalar()

        If o Is Nothing Then
            Return 0
        ElseIf System.DBNull.Value.Equals(o) Then
            Return 1
        End If

        ' Converted to String so the comparison below uses the same string ordering as
        ' CheckUpdateNeed.
        strMakeDate = CType(o, String)

        If strMakeDate <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If

    End Function

    ''' <summary>
    ''' Same 0/1/2 verdict as CheckExistParent, for one combination row looked up by race key plus
    ''' combination.
    ''' </summary>
    Private Function CheckExistChild(ByRef info As JVLink_Stluct.ODDS_UMAREN) As Integer

        cmd3.Parameters.Clear()
        SetInfoChildKey(cmd3, info)

        '0:No Data 1:MakeDate=< 2: MakeDate>
        Dim o As Object
        Dim strMakeDate As String

        o = cmd3.ExecuteScalar()

        If o Is Nothing Then
            Return 0
        ElseIf System.DBNull.Value.Equals(o) Then
            Return 1
        End If

        strMakeDate = CType(o, String)

        If strMakeDate <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If

    End Function

    ''' <summary>
    ''' Binds every head column and expects exactly one affected row; any other count throws
    ''' EveryDbException.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.ODDS_UMAREN_HEAD) As Boolean
        cmd4.Parameters.Clear()
        SetInfoParent(cmd4, info)

        Dim retVal As Integer = cmd4.ExecuteNonQuery()
        If retVal <> 1 Then
            Dim msg As String = "ODDS_UMAREN_HEADデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        End If

    End Function

    ''' <summary>
    ''' Inserts one combination row with all its columns; a row count other than one throws
    ''' EveryDbException.
    ''' </summary>
    Public Function InsertDBChild(ByRef info As JVLink_Stluct.ODDS_UMAREN) As Boolean

        cmd5.Parameters.Clear()
        SetInfoChild(cmd5, info)

        Dim retVal As Integer = cmd5.ExecuteNonQuery()
        If retVal <> 1 Then
            Dim msg As String = "ODDS_UMARENデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        End If


    End Function

    ''' <summary>
    ''' Replaces the head row by deleting it by race key and inserting the new values. The delete
    ''' must affect exactly one row, so a row removed or duplicated since CheckExistParent throws
    ''' before the insert runs.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.ODDS_UMAREN_HEAD) As Boolean

        cmd6.Parameters.Clear()
        SetInfoParentKey(cmd6, info)

        Dim retVal As Integer = cmd6.ExecuteNonQuery()

        If retVal <> 1 Then
            Dim msg As String = "ODDS_UMAREN_HEADデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        End If

        ' The reinsert goes through InsertDBParent, which clears and rebinds cmd4, so its
        ' row-count check applies as well.
        Me.InsertDBParent(info)

    End Function

    ''' <summary>
    ''' Replaces one combination row by deleting it under race key plus combination and reinserting
    ''' it; a delete count other than one throws before the insert.
    ''' </summary>
    Public Function UpdateDBChild(ByRef info As JVLink_Stluct.ODDS_UMAREN) As Boolean

        cmd7.Parameters.Clear()
        SetInfoChildKey(cmd7, info)

        Dim retVal As Integer = cmd7.ExecuteNonQuery()

        If retVal <> 1 Then
            Dim msg As String = "ODDS_UMARENデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        End If
        Me.InsertDBChild(info)

    End Function

    ''' <summary>
    ''' Adds the head columns in parameter index order 0 to 13; indexes 3 to 8 are the race key that
    ''' SetInfoParentKey and CheckUpdateNeed bind under the same names.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_UMAREN_HEAD)

        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(9), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(10), info.torokuTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(11), info.syussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(12), info.umarenFlag, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(13), info.totalHyosuUmaren, 11))

    End Sub

    ''' <summary>
    ''' Binds the ten child columns: make date at index 0, race key at 1 to 6, combination at 7,
    ''' then odds and ninki.
    ''' </summary>
    Public Sub SetInfoChild(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_UMAREN)

        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(0), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(7), info.kumi, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(8), info.odds, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(9), info.ninki, 3))

    End Sub

    ''' <summary>
    ''' Binds only the race key, used for both the head lookup and the head delete; callers clear
    ''' the parameters first.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_UMAREN_HEAD)

        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN_HEAD(8), info.raceNum, 2))


    End Sub

    ''' <summary>
    ''' Child key is the race key plus the combination at index 7; index 0, the make date, is left
    ''' out so a row matches whatever make date it was stored with.
    ''' </summary>
    Public Sub SetInfoChildKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_UMAREN)

        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_UMAREN(7), info.kumi, 4))

    End Sub


End Class
