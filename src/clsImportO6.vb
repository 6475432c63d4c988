' Writes one raw record buffer into a header table and a child table through seven reusable
' commands created on one connection. Add first parses only the header and asks cmd1 whether the
' stored header is older or differs; if not, it writes nothing. Otherwise it parses the full
' record, upserts every child row, then the parent row. Each upsert reads the stored make date by
' key, inserts when no row is found, deletes and reinserts when the stored value is null or not
' newer, and skips when it is newer. The commands are Shared, so any later constructor call
' rebinds them for every instance.
Option Explicit On
Class clsImportO6
    ''' <summary>
    ''' Used only in the constructor to create the seven commands.
    ''' </summary>
    Private con As IDbConnection
    ''' <summary>
    ''' Held as a field but opened and closed within a single CheckUpdateNeed call.
    ''' </summary>
    Private dr As IDataReader
    ''' <summary>
    ''' Each command keeps the statement set in the constructor; callers clear and rebind its
    ''' parameters before every execution.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand
    Public Shared cmd4 As IDbCommand
    Public Shared cmd5 As IDbCommand
    Public Shared cmd6 As IDbCommand
    Public Shared cmd7 As IDbCommand
    ''' <summary>
    ''' Counts child rows across all Add calls, not per record; it is reset only when it passes 100,
    ''' so the 101st child since the last reset triggers DoEvents.
    ''' </summary>
    Dim count As Integer = 0

    Public Sub New(ByRef cn As IDbConnection)

        con = cn
        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()
        cmd4 = con.CreateCommand()
        cmd5 = con.CreateCommand()
        cmd6 = con.CreateCommand()
        cmd7 = con.CreateCommand()

        ' CheckUpdateNeed reads column 0 of this query's result as the stored data category and
        ' column 1 as the stored make date.
        cmd1.CommandText = clsSql.getKubunSql("ODDS_SANRENTAN_HEAD")
        cmd2.CommandText = SharedSql.sql.selectODDS_SANRENTAN_HEAD
        ' Both select statements are run with ExecuteScalar, and their first column is compared as
        ' the stored make date.
        cmd3.CommandText = SharedSql.sql.selectODDS_SANRENTAN
        cmd4.CommandText = SharedSql.sql.insertODDS_SANRENTAN_HEAD
        cmd5.CommandText = SharedSql.sql.insertODDS_SANRENTAN
        ' The delete statements are expected to remove exactly one row per key, or UpdateDBParent
        ' and UpdateDBChild throw.
        cmd6.CommandText = SharedSql.sql.deleteODDS_SANRENTAN_HEAD
        cmd7.CommandText = SharedSql.sql.deleteODDS_SANRENTAN


    End Sub

    ''' <summary>
    ''' O6を追加します
    ''' </summary>
    Public Function Add(ByRef bBuff() As Byte) As Integer

        Dim i As Integer

        ' The header is parsed from the same buffer as the full record and is used only for the
        ' freshness check.
        Dim head As JVLink_Stluct.KUBUN_HEAD
        head = New JVLink_Stluct.KUBUN_HEAD
        head.SetData(bBuff)
        ' A return of 0 tells the caller that no rows were written for this buffer.
        If CheckUpdateNeed(head) = False Then
            Return 0
        End If

        Dim info As JVLink_Stluct.JV_O6
        info = New JVLink_Stluct.JV_O6
        info.SetData(bBuff)


        ' Children are written before the parent, and this method opens no transaction. An
        ' exception on any child leaves the earlier children stored and the parent unwritten.
        For i = 0 To info.childInfo.Length - 1
            AddChild(info.childInfo(i))
            count += 1

            If count > 100 Then
                '大量に登録するとたまにセグメンテーション違反を起こすので・・
                System.Windows.Forms.Application.DoEvents()
                count = 0
            End If
        Next
        ' The Boolean result is ignored, so a parent skipped because a newer one is stored still
        ' counts as written.
        AddParent(info.parentInfo)

        ' The count does not depend on whether each row was inserted, replaced or skipped. For
        ' example, 3 children return 4, and 0 children return 1.
        Return 1 + info.childInfo.Length
    End Function

    ''' <summary>
    ''' O6のデータを追加します
    ''' </summary>
    Public Function AddParent(ByRef info As JVLink_Stluct.ODDS_SANRENTAN_HEAD) As Boolean
        Dim ret As Boolean = False

        Dim existCode As Integer
        ' 0 means no row, 1 means replace, and 2 means a newer row is stored, which returns False
        ' without writing.
        existCode = CheckExistParent(info)
        If existCode = 0 Then
            InsertDBParent(info)
            ret = True
        ElseIf existCode = 1 Then
            UpdateDBParent(info)
            ret = True
        Else
            ret = False
        End If

        Return ret

    End Function

    ''' <summary>
    ''' O6のデータを追加します
    ''' </summary>
    Public Function AddChild(ByRef info As JVLink_Stluct.ODDS_SANRENTAN) As Boolean
        Dim ret As Boolean = False

        Dim existCode As Integer
        ' Uses the same three-way code as AddParent, but the key includes the combination field.
        existCode = CheckExistChild(info)
        If existCode = 0 Then
            InsertDBChild(info)
            ret = True
        ElseIf existCode = 1 Then
            UpdateDBChild(info)
            ret = True
        Else
            ret = False
        End If

        Return ret

    End Function

    ''' <summary>
    ''' O6の更新が必要か確認します
    ''' </summary>
    ''' <param name="info">JVReadで取得したデータのヘッダ</param>
    Private Function CheckUpdateNeed(ByRef info As JVLink_Stluct.KUBUN_HEAD) As Boolean
        Dim ret As Boolean

        ' The command is shared and reused, so parameters from the previous call must be cleared
        ' first.
        cmd1.Parameters.Clear()
        ' Only the six race key fields at parameter indices 3 to 8 are bound, the same set that
        ' SetInfoParentKey adds.
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(3), info.year, 4))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(4), info.monthDay, 4))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(5), info.jyoCD, 2))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(6), info.kaiji, 2))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(7), info.nichiji, 2))
        cmd1.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(8), info.raceNum, 2))

        dr = cmd1.ExecuteReader()

        If dr.Read Then

            Dim dataCategory As String
            ' A null column becomes an empty string through ToString, which never equals a
            ' one-character data category.
            dataCategory = dr(0).ToString
            Dim makeDate As String
            makeDate = dr(1).ToString
            ' The make dates are compared as text, so ordering matches numeric order only while
            ' both strings have the same length. For example, "2" > "10" is true.
            If info.makeDate > makeDate Then
                '登録済みのデータより新しい場合
                ret = True
            ElseIf info.makeDate = makeDate Then
                '同じ作成日のデータがある場合
                If info.dataKubun = "1" Then
                    '成績確定データの場合は登録
                    ret = True
                ElseIf info.dataKubun = dataCategory Then
                    '同じデータの場合は更新しない
                    ret = False
                Else
                    '違うデータの場合は更新する
                    ret = True
                End If
            Else
                '最新のデータがある場合
                ret = False
            End If
        Else
            '古いデータがない場合
            ret = True
        End If

        ' The reader must be closed before another command runs on the same connection.
        dr.Close()

        Return ret
    End Function

    ''' <summary>
    ''' O6がすでに登録されているか確認する
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.ODDS_SANRENTAN_HEAD) As Integer

        cmd2.Parameters.Clear()
        SetInfoParentKey(cmd2, info)        ' キーをセット
        Dim obj As Object
        obj = cmd2.ExecuteScalar()
        ' No stored row (Nothing) means a plain insert; a null make date (DBNull) means a replace.
        If obj Is Nothing Then       ' 追加する

            Return 0
        ElseIf System.DBNull.Value.Equals(obj) Then
            Return 1

        Else

            Dim makeDate As String
            makeDate = CType(obj, String)
            ' An equal make date also returns 1, so reimporting the same data deletes and
            ' reinserts the row instead of skipping it.
            If makeDate <= info.makeDate Then            ' 更新する
                Return 1
            Else
                Return 2                        ' すでに新しいデータが登録されている
            End If

        End If

    End Function

    ''' <summary>
    ''' O6がすでに登録されているか確認する
    ''' </summary>
    Private Function CheckExistChild(ByRef info As JVLink_Stluct.ODDS_SANRENTAN) As Integer

        cmd3.Parameters.Clear()
        SetInfoChildKey(cmd3, info)        ' キーをセット
        Dim obj As Object
        ' As in CheckExistParent, Nothing means no stored row and DBNull means a stored row with a
        ' null make date.
        obj = cmd3.ExecuteScalar()
        If obj Is Nothing Then       ' 追加する

            Return 0
        ElseIf System.DBNull.Value.Equals(obj) Then
            Return 1

        Else

            Dim makeDate As String
            makeDate = CType(obj, String)
            ' This uses the same text comparison as the parent check, so an equal make date
            ' replaces the row.
            If makeDate <= info.makeDate Then            ' 更新する
                Return 1
            Else
                Return 2                        ' すでに新しいデータが登録されている
            End If

        End If

    End Function

    ''' <summary>
    ''' O6データをDBに登録します
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.ODDS_SANRENTAN_HEAD) As Boolean

        cmd4.Parameters.Clear()
        SetInfoParent(cmd4, info)

        Dim iRet As Integer
        ' Exactly one affected row is required; any other count raises EveryDbException and stops
        ' the import.
        iRet = cmd4.ExecuteNonQuery()
        If iRet <> 1 Then
            Throw New EveryDbException("ODDS_SANRENTAN_HEADデータのInsertに失敗しました。")
        End If

    End Function

    ''' <summary>
    ''' O6データをDBに登録します
    ''' </summary>
    Public Function InsertDBChild(ByRef info As JVLink_Stluct.ODDS_SANRENTAN) As Boolean

        cmd5.Parameters.Clear()
        SetInfoChild(cmd5, info)

        Dim iRet As Integer
        iRet = cmd5.ExecuteNonQuery()
        If iRet <> 1 Then
            Throw New EveryDbException("ODDS_SANRENTANデータのInsertに失敗しました。")
        End If

    End Function

    ''' <summary>
    ''' O6データをDBから削除後、登録
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.ODDS_SANRENTAN_HEAD) As Boolean

        cmd6.Parameters.Clear()
        SetInfoParentKey(cmd6, info)

        Dim iRet As Integer
        ' If the key matches zero rows or more than one, this throws before reinserting, so no new
        ' row is written.
        iRet = cmd6.ExecuteNonQuery()
        If iRet <> 1 Then
            Throw New EveryDbException("ODDS_SANRENTAN_HEADデータの削除に失敗しました。")
        Else
            ' The fresh row is written through cmd4 with all fourteen parameters, not just the
            ' key.
            InsertDBParent(info)
        End If

    End Function

    ''' <summary>
    ''' O6データをDBから削除後、登録
    ''' </summary>
    Public Function UpdateDBChild(ByRef info As JVLink_Stluct.ODDS_SANRENTAN) As Boolean

        cmd7.Parameters.Clear()
        SetInfoChildKey(cmd7, info)

        Dim iRet As Integer
        iRet = cmd7.ExecuteNonQuery()
        If iRet <> 1 Then
            Throw New EveryDbException("ODDS_SANRENTANデータの削除に失敗しました。")
        Else
            ' Reinsertion goes through cmd5, which binds the make date, the odds and the
            ' popularity fields as well as the key.
            InsertDBChild(info)
        End If

    End Function

    ''' <summary>
    ''' This binds all fourteen header parameters in index order 0 to 13; the order must match the
    ''' placeholders in the insert statement.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_SANRENTAN_HEAD)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(9), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(10), info.torokuTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(11), info.syussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(12), info.sanrentanFlag, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(13), info.totalHyosuSanrentan, 11))
    End Sub

    ''' <summary>
    ''' Index 0 is the make date and indices 1 to 7 are the key fields that SetInfoChildKey binds,
    ''' followed by the odds and popularity values.
    ''' </summary>
    Public Sub SetInfoChild(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_SANRENTAN)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(0), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(7), info.kumi, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(8), info.odds, 7))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(9), info.ninki, 4))
    End Sub

    ''' <summary>
    ''' The parent key is the six race fields shared by cmd1, cmd2 and cmd6; the make date and data
    ''' category are excluded.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_SANRENTAN_HEAD)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN_HEAD(8), info.raceNum, 2))
    End Sub

    ''' <summary>
    ''' The child key adds kumi (index 7) to the six race fields, so each combination in a race is
    ''' stored and replaced separately.
    ''' </summary>
    Public Sub SetInfoChildKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_SANRENTAN)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_SANRENTAN(7), info.kumi, 6))
    End Sub

End Class
