''' <summary>
''' Parses a binary record into one header row and a set of child rows and writes them to two
''' tables, replacing stored rows when the incoming creation stamp is not older. Add first runs a
''' cheap check on the header key alone (cmd1). It returns 0 without writing if the stored header is
''' as new or newer. Otherwise it writes every child and then the header, each through the same
''' existence check that chooses between insert, delete-then-insert, or skip. The seven commands
''' live in Shared fields, so the constructor must run first, and every instance uses whichever
''' instance was built last.
''' </summary>
Class clsImportJ2

	''' <summary>
	''' Connection supplied by the caller; all seven commands are created on it.
	''' </summary>
	Private con As IDbConnection

	''' <summary>
	''' Reader used only by CheckUpdateNeed and closed there before any other command runs.
	''' </summary>
	Private dr As IDataReader

	'処理カウント数
	Private count As Integer = 0

	'-------------------------------------------------
	Public Shared cmd1 As IDbCommand
	Public Shared cmd2 As IDbCommand
	Public Shared cmd3 As IDbCommand
	Public Shared cmd4 As IDbCommand
	Public Shared cmd5 As IDbCommand
	Public Shared cmd6 As IDbCommand
	Public Shared cmd7 As IDbCommand
	'-------------------------------------------------

	Public Sub New(ByRef cn As IDbConnection)
		' Because the command fields are Shared, constructing a second instance replaces the
		' commands for every existing instance, including on a different connection.
		con = cn
		'-------------------------------------------------
		cmd1 = con.CreateCommand
		cmd2 = con.CreateCommand
		cmd3 = con.CreateCommand
		cmd4 = con.CreateCommand
		cmd5 = con.CreateCommand
		cmd6 = con.CreateCommand
		cmd7 = con.CreateCommand
		' The text for cmd1 comes from a separate builder keyed by table name; CheckUpdateNeed
		' reads column index 1 of its first row as the stored creation stamp.
		cmd1.CommandText = clsSql.getKubunJikeiSql("JODDS_UMAREN_HEAD")
		cmd2.CommandText = SharedSql.sql.selectJODDS_UMAREN_HEAD
		cmd3.CommandText = SharedSql.sql.selectJODDS_UMAREN
		cmd4.CommandText = SharedSql.sql.insertJODDS_UMAREN_HEAD
		cmd5.CommandText = SharedSql.sql.insertJODDS_UMAREN
		cmd6.CommandText = SharedSql.sql.deleteJODDS_UMAREN_HEAD
		cmd7.CommandText = SharedSql.sql.deleteJODDS_UMAREN
		'-------------------------------------------------

	End Sub

	''' <summary>
	''' Returns the number of rows handled, or 0 when the header check rejects the record; the
	''' buffer is parsed twice, first as a bare header and then as the full record.
	''' </summary>
	Public Function Add(ByRef bBuff() As Byte) As Integer
		Dim info As JVLink_Stluct.JV_J2
		Dim kubunHead As JVLink_Stluct.KUBUN_HEAD_JIKEI
		Dim i As Integer

		kubunHead = New JVLink_Stluct.KUBUN_HEAD_JIKEI
		kubunHead.SetData(bBuff)
		' A stored stamp equal to or newer than the incoming one skips the whole record, so no
		' child is examined.
		If CheckUpdateNeed(kubunHead) = False Then
			Add = 0
			Exit Function
		End If

		info = New JVLink_Stluct.JV_J2
		info.SetData(bBuff)
		' Children are written before the header; an empty childInfo writes only the header and
		' Add returns 1.
		For i = 0 To info.childInfo.Length - 1
			AddChild(info.childInfo(i))
		Next
		AddParent(info.parentInfo)
		' Counts rows offered, not rows written: with 3 children the result is 4 even if AddChild
		' skipped some of them.
		Add = 1 + info.childInfo.Length
	End Function
	'-------------------------------------------------
	Public Function AddParent(ByRef info As JVLink_Stluct.JODDS_UMAREN_HEAD) As Boolean
		Dim ret As Boolean = False

		Select Case CheckExistParent(info)
			Case 0 'データはまだ存在していない場合
				InsertDBParent(info)
				ret = True
			Case 1 '存在するけど、更新データの場合
				UpdateDBParent(info)
				ret = True
			Case Else  'その他（存在するけど、更新データが古い場合）
				ret = False
		End Select

		Return ret
	End Function
	''' <summary>
	''' Same decision as AddParent, applied to one child row keyed additionally by kumi.
	''' </summary>
	Public Function AddChild(ByRef info As JVLink_Stluct.JODDS_UMAREN) As Boolean
		Dim ret As Boolean = False

		Select Case CheckExistChild(info)
			Case 0 'データはまだ存在していない場合
				InsertDBChild(info)
				ret = True
			Case 1 '存在するけど、更新データの場合
				UpdateDBChild(info)
				ret = True
			Case Else  'その他（存在するけど、更新データが古い場合）
				ret = False
		End Select

		Return ret
	End Function

	'-------------------------------------------------------------------------------
	Private Function CheckUpdateNeed(ByRef info As JVLink_Stluct.KUBUN_HEAD_JIKEI) As Boolean

		' The command is reused on every call, so parameters from the previous record must be
		' removed first.
		cmd1.Parameters.Clear()
		' These are the same seven key fields, at indices 3 to 9, that SetInfoParentKey binds.
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(3), info.year, 4))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(4), info.monthDay, 4))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(5), info.jyoCD, 2))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(6), info.kaiji, 2))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(7), info.nichiji, 2))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(8), info.raceNum, 2))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(9), info.happyoTime, 8))

		dr = cmd1.ExecuteReader

		Dim ret As Boolean
		' No stored header means the record is new and must be written.
		If dr.Read Then
			'データが存在する場合
			Dim md As String = dr.Item(1).ToString
			' This is a string comparison, so it only orders correctly for equal-length digit
			' strings, e.g. "00000010" > "00000009". It is strict, so an equal stamp returns
			' False.
			If info.makeDate > md Then
				ret = True
			Else
				ret = False
			End If
		Else
			ret = True
		End If
		' Closing here frees the connection for the commands that follow, since a data reader left
		' open can block further commands on the same connection.
		dr.Close()
		CheckUpdateNeed = ret
	End Function


	'データが存在するかチェックする関数
	Private Function CheckExistParent(ByRef info As JVLink_Stluct.JODDS_UMAREN_HEAD) As Integer
		Dim ret As String

		cmd2.Parameters.Clear()
		SetInfoParentKey(cmd2, info)

		' ExecuteScalar yields Nothing when the query returns no row, and DBNull when a row exists
		' but its first column is null; a null stored stamp is treated as replaceable.
		Dim part As Object = cmd2.ExecuteScalar()
		If part Is Nothing Then
			CheckExistParent = 0
		ElseIf System.DBNull.Value.Equals(part) Then
			CheckExistParent = 1
		Else
			ret = CType(part, String)
			' Unlike CheckUpdateNeed this uses <=, so an equal stamp is replaced: stored
			' "00000005" with incoming "00000005" gives 1.
			If ret <= info.makeDate Then
				CheckExistParent = 1
			Else
				CheckExistParent = 2
			End If
		End If
	End Function

	''' <summary>
	''' Same three-way result as CheckExistParent, keyed by the child key, which includes kumi.
	''' </summary>
	Private Function CheckExistChild(ByRef info As JVLink_Stluct.JODDS_UMAREN) As Integer
		Dim ret As String

		cmd3.Parameters.Clear()
		SetInfoChildKey(cmd3, info)

		Dim part As Object = cmd3.ExecuteScalar()
		If part Is Nothing Then
			CheckExistChild = 0
		ElseIf System.DBNull.Value.Equals(part) Then
			CheckExistChild = 1
		Else
			ret = CType(part, String)
			If ret <= info.makeDate Then
				CheckExistChild = 1
			Else
				CheckExistChild = 2
			End If
		End If

	End Function


	'-------------------------------------------------------------------------------
	Public Function InsertDBParent(ByRef info As JVLink_Stluct.JODDS_UMAREN_HEAD) As Boolean
		Dim ret As Boolean

		cmd4.Parameters.Clear()
		SetInfoParent(cmd4, info)

		Dim intRet As Integer = cmd4.ExecuteNonQuery

		If intRet <> 1 Then
			Dim msg As String = "JODDS_UMAREN_HEADデータのInsertに失敗しました。"
			Throw New EveryDbException(msg)
		End If

		InsertDBParent = ret

	End Function

	Public Function InsertDBChild(ByRef info As JVLink_Stluct.JODDS_UMAREN) As Boolean
		Dim ret As Boolean

		cmd5.Parameters.Clear()
		SetInfoChild(cmd5, info)

		Dim intRet As Integer = cmd5.ExecuteNonQuery

		If intRet <> 1 Then
			Dim msg As String = "JODDS_UMARENデータのInsertに失敗しました。"
			Throw New EveryDbException(msg)
		End If

		InsertDBChild = ret

	End Function

	''' <summary>
	''' The row is replaced by deleting it by key and inserting the full new row, not by an in-place
	''' update.
	''' </summary>
	Public Function UpdateDBParent(ByRef info As JVLink_Stluct.JODDS_UMAREN_HEAD) As Boolean
		Dim ret As Boolean
		Dim intRet As Integer

		cmd6.Parameters.Clear()
		SetInfoParentKey(cmd6, info)
		intRet = cmd6.ExecuteNonQuery
		' A key that matches zero or several rows throws here before the insert runs.
		If intRet <> 1 Then
			Dim msg As String = "JODDS_UMAREN_HEADデータの削除に失敗しました。"
			Throw New EveryDbException(msg)
		End If

		InsertDBParent(info)

		UpdateDBParent = ret
	End Function

	Public Function UpdateDBChild(ByRef info As JVLink_Stluct.JODDS_UMAREN) As Boolean
		Dim ret As Boolean
		Dim intRet As Integer

		cmd7.Parameters.Clear()
		SetInfoChildKey(cmd7, info)
		intRet = cmd7.ExecuteNonQuery
		If intRet <> 1 Then
			Dim msg As String = "JODDS_UMARENデータの削除に失敗しました。"
			Throw New EveryDbException(msg)
		End If

		InsertDBChild(info)

		UpdateDBChild = ret
	End Function

	''' <summary>
	''' Binds all fourteen header fields in parameter index order 0 to 13 for the insert command.
	''' </summary>
	Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_UMAREN_HEAD)

		'SQL（Insert）のパラメータをセットする
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(0), info.recordSpec, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(1), info.dataKubun, 1))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(2), info.makeDate, 8))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(3), info.year, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(4), info.monthDay, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(5), info.jyoCD, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(6), info.kaiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(7), info.nichiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(8), info.raceNum, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(9), info.happyoTime, 8))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(10), info.torokuTosu, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(11), info.syussoTosu, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(12), info.umarenFlag, 1))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(13), info.totalHyosuUmaren, 11))

	End Sub

	''' <summary>
	''' Binds only the key subset, indices 3 to 9, which the select, the delete and cmd1 all share.
	''' </summary>
	Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_UMAREN_HEAD)

		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(3), info.year, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(4), info.monthDay, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(5), info.jyoCD, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(6), info.kaiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(7), info.nichiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(8), info.raceNum, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN_HEAD(9), info.happyoTime, 8))

	End Sub
	''' <summary>
	''' The child insert binds eleven fields, indices 0 to 10, and carries makeDate but not
	''' recordSpec or dataKubun.
	''' </summary>
	Public Sub SetInfoChild(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_UMAREN)

		'SQL（Insert）のパラメータをセットする
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(0), info.makeDate, 8))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(1), info.year, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(2), info.monthDay, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(3), info.jyoCD, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(4), info.kaiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(5), info.nichiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(6), info.raceNum, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(7), info.happyoTime, 8))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(8), info.kumi, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(9), info.odds, 6))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(10), info.ninki, 3))

	End Sub
	''' <summary>
	''' The child key uses indices 1 to 8. It leaves out makeDate at index 0 and adds kumi, so each
	''' combination is one row per header key.
	''' </summary>
	Public Sub SetInfoChildKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_UMAREN)

		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(1), info.year, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(2), info.monthDay, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(3), info.jyoCD, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(4), info.kaiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(5), info.nichiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(6), info.raceNum, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(7), info.happyoTime, 8))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_UMAREN(8), info.kumi, 4))

	End Sub

End Class
