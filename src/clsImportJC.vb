''' <summary>
''' Parses a binary record holding a single row and writes it to one table, inserting it when absent
''' and replacing it when the stored creation stamp is not newer. Add passes the parsed row to
''' AddParent, which calls CheckExistParent and then InsertDBParent or UpdateDBParent.
''' UpdateDBParent deletes by key and reuses InsertDBParent. The three commands are Shared and built
''' by the constructor, which must run before Add. A later instance replaces them for all instances.
''' </summary>
Class clsImportJC

	''' <summary>
	''' Connection supplied by the caller; the three commands are created on it.
	''' </summary>
	Private con As IDbConnection

	'-------------------------------------------------
	Public Shared cmd1 As IDbCommand
	Public Shared cmd2 As IDbCommand
	Public Shared cmd3 As IDbCommand
	'-------------------------------------------------

	Public Sub New(ByRef cn As IDbConnection)
		' Assigning Shared fields here means the newest instance's commands are used by every
		' instance.
		con = cn
		'-------------------------------------------------
		cmd1 = con.CreateCommand
		cmd2 = con.CreateCommand
		cmd3 = con.CreateCommand
		cmd1.CommandText = sql.selectKISYU_CHANGE
		cmd2.CommandText = sql.insertKISYU_CHANGE
		cmd3.CommandText = sql.deleteKISYU_CHANGE
		'-------------------------------------------------
	End Sub

	''' <summary>
	''' There is no header-only pre-check here, and the result is always 1, even when AddParent
	''' skips the row because a newer one is stored.
	''' </summary>
	Public Function Add(ByRef bBuff() As Byte) As Integer
		Dim info As JVLink_Stluct.JV_JC
		info = New JVLink_Stluct.JV_JC
		info.SetData(bBuff)
		AddParent(info.parentInfo)
		Add = 1
	End Function
	'-------------------------------------------------
	Public Function AddParent(ByRef info As JVLink_Stluct.KISYU_CHANGE) As Boolean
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
	'-------------------------------------------------------------------------------
	Private Function CheckExistParent(ByRef info As JVLink_Stluct.KISYU_CHANGE) As Integer
		Dim ret As String

		' The command is reused across calls, so old parameters must be removed before binding the
		' key.
		cmd1.Parameters.Clear()
		SetInfoParentKey(cmd1, info)

		Dim part As Object = cmd1.ExecuteScalar()
		If part Is Nothing Then
			CheckExistParent = 0
		ElseIf System.DBNull.Value.Equals(part) Then
			CheckExistParent = 1
		Else
			ret = CType(part, String)
			' String comparison of equal-length stamps: stored "00000007" with incoming "00000008"
			' gives 1, while stored "00000009" gives 2.
			If ret <= info.makeDate Then
				CheckExistParent = 1
			Else
				CheckExistParent = 2
			End If
		End If
	End Function

	''' <summary>
	''' Any affected-row count other than 1 raises EveryDbException.
	''' </summary>
	Public Function InsertDBParent(ByRef info As JVLink_Stluct.KISYU_CHANGE) As Boolean
		Dim ret As Boolean

		cmd2.Parameters.Clear()
		SetInfoParent(cmd2, info)

		Dim intRet As Integer = cmd2.ExecuteNonQuery

		If intRet <> 1 Then
			Dim msg As String = "KISYU_CHANGEデータのInsertに失敗しました。"
			Throw New EveryDbException(msg)
		End If

		InsertDBParent = ret

	End Function


	''' <summary>
	''' The replacement is a delete by key followed by a full insert.
	''' </summary>
	Public Function UpdateDBParent(ByRef info As JVLink_Stluct.KISYU_CHANGE) As Boolean
		Dim ret As Boolean
		Dim intRet As Integer

		cmd3.Parameters.Clear()
		SetInfoParentKey(cmd3, info)
		intRet = cmd3.ExecuteNonQuery
		' The delete must remove exactly one row; zero or several throws before the insert.
		If intRet <> 1 Then
			Dim msg As String = "KISYU_CHANGEデータの削除に失敗しました。"
			Throw New EveryDbException(msg)
		End If

		InsertDBParent(info)

		UpdateDBParent = ret
	End Function


	''' <summary>
	''' Binds all twenty fields in parameter index order 0 to 19 for the insert command.
	''' </summary>
	Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.KISYU_CHANGE)

		'SQL（Insert）のパラメータをセットする
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(0), info.recordSpec, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(1), info.dataKubun, 1))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(2), info.makeDate, 8))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(3), info.year, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(4), info.monthDay, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(5), info.jyoCD, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(6), info.kaiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(7), info.nichiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(8), info.raceNum, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(9), info.happyoTime, 8))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(10), info.umaban, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(11), info.bamei, 36))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(12), info.atoFutan, 3))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(13), info.atoKisyuCode, 5))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(14), info.atoKisyuName, 34))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(15), info.atoMinaraiCD, 1))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(16), info.maeFutan, 3))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(17), info.maeKisyuCode, 5))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(18), info.maeKisyuName, 34))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(19), info.maeMinaraiCD, 1))

	End Sub

	''' <summary>
	''' The key is indices 3 to 10, including umaban, so one row is kept per horse number for each
	''' race key and announcement time.
	''' </summary>
	Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.KISYU_CHANGE)

		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(3), info.year, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(4), info.monthDay, 4))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(5), info.jyoCD, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(6), info.kaiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(7), info.nichiji, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(8), info.raceNum, 2))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(9), info.happyoTime, 8))
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_CHANGE(10), info.umaban, 2))

	End Sub

End Class
