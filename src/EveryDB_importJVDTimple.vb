' Two importers each parse a fixed-layout byte record into a struct and write its parentInfo as
' one table row: HS records go through the SALE statements and HY records through the BAMEIORIGIN
' statements. Add calls SetData, then AddParent, which asks CheckExistParent how any stored row
' with the same key compares. A missing row is inserted, an equal or older row is deleted and
' reinserted, and a newer row is left alone. The constructor must run before Add, because it binds
' the three commands to the connection and their SQL.
Imports System.Data


#Region "HS 競走馬市場取引データインポート処理"

Class clsImportHS

  Private con As IDbConnection
  ''' <summary>
  ''' cmd1 reads a scalar by key, cmd2 inserts a full row and cmd3 deletes by key. Because they are
  ''' Shared, constructing another clsImportHS rebinds them for every instance.
  ''' </summary>
  Public Shared cmd1 As IDbCommand
  Public Shared cmd2 As IDbCommand
  Public Shared cmd3 As IDbCommand


  Sub New(ByRef cn As IDbConnection)

    con = cn

    cmd1 = con.CreateCommand
    cmd2 = con.CreateCommand
    cmd3 = con.CreateCommand

    cmd1.CommandText = SharedSql.sql.selectSALE
    cmd2.CommandText = SharedSql.sql.insertSALE
    cmd3.CommandText = SharedSql.sql.deleteSALE
  End Sub

  ' データ区分に応じたデータの解析及びデータ追加

  Function Add(ByRef bBuff() As Byte) As Integer

    ' 構造体への分解代入
    Dim hi As New JVLink_Stluct.JV_HS
    hi.SetData(bBuff)

    '-------セリ市場の親作成------------------

    AddParent(hi.parentInfo)

    ' Returns 1 even when AddParent skipped the record because the stored row was newer.
    Return (1)

  End Function
  Function AddParent(ByRef info As JVLink_Stluct.SALE) As Boolean
    Dim rtn As Boolean = False
    ' 0 means no row (insert), 1 means an equal or older or null-dated row (replace), and 2 means
    ' a newer row (keep, return False).
    Dim rtnCode As Integer = CheckExistParent(info)

    If rtnCode = 0 Then
      ' 親が存在しない

      InsertDBParent(info)
      rtn = True

    ElseIf rtnCode = 1 Then
      ' 親が存在する

      UpdateDBParent(info)
      rtn = True

    Else
      ' 親のデータのほうが新しい場合は更新しない

      rtn = False
    End If

    Return rtn
  End Function

  Private Function CheckExistParent(ByRef info As JVLink_Stluct.SALE) As Integer

    ' The command is shared and reused for every record, so parameters from the previous record
    ' must be removed or they would accumulate.
    cmd1.Parameters.Clear()

    ' Parameterの埋め込み
    SetInfoParentKey(cmd1, info)

    ' 検索実行
    Dim rtnObject As Object = cmd1.ExecuteScalar

    ' No row means the record is inserted; a row with a null makeDate is replaced.
    If rtnObject Is Nothing Then
      ' データが見つからない場合

      Return (0)
    ElseIf DBNull.Value.Equals(rtnObject) Then
      ' The else branch compares makeDate as strings with <=, which orders equal-length digit
      ' strings numerically. Stored 00000105 against incoming 00000110 gives 1 (replace); the
      ' reverse gives 2 (skip).
      Return (1)

    Else
      ' データが見つかった場合

      Dim cmpMakeDate As String = CStr(rtnObject)

      ' 作成日比較（大きい場合及び一致する場合は更新）

      If cmpMakeDate <= info.makeDate Then
        ' キーは同じだが更新されたデータ
        Return (1)
      Else
        ' このデータより後に更新されたデータがある
        Return (2)
      End If

    End If

  End Function
  Public Function InsertDBParent(ByRef info As JVLink_Stluct.SALE) As Boolean

    cmd2.Parameters.Clear()

    ' Parameterの埋め込み
    SetInfoParent(cmd2, info)

    'ExecuteNonQueryの戻り値は、影響を受けたレコード数。
    Dim rec As Integer = cmd2.ExecuteNonQuery()

    ' Exactly one inserted row is expected; any other count raises EveryDbException and stops this
    ' record.
    If rec <> 1 Then

      Throw New EveryDbException("SALEデータのInsertに失敗しました。")

    End If

  End Function

  ''' <summary>
  ''' A replace is a delete by key followed by a full insert, so every column is rewritten from the
  ''' incoming record.
  ''' </summary>
  Public Function UpdateDBParent(ByRef info As JVLink_Stluct.SALE) As Boolean

    cmd3.Parameters.Clear()

    ' Parameterの埋め込み
    SetInfoParentKey(cmd3, info)

    Dim rec As Integer = cmd3.ExecuteNonQuery()

    ' If the key matches no row or several rows, this throws before the insert, leaving whatever
    ' the delete removed.
    If rec <> 1 Then

      Throw New EveryDbException("SALEデータの削除に失敗しました。")

    End If

    ' Parentの追加

    InsertDBParent(info)

  End Function

  ''' <summary>
  ''' Binds all fourteen fields in paramSALE index order 0 to 13, each with a fixed size. The names
  ''' come from paramSALE, so its entries must match the placeholders in insertSALE.
  ''' </summary>
  Public Sub SetInfoParent(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.SALE)

    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(0), info.recordSpec, 2))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(1), info.dataKubun, 1))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(2), info.makeDate, 8))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(3), info.kettoNum, 10))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(4), info.hansyokuFNum, 8))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(5), info.hansyokuMNum, 8))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(6), info.birthYear, 4))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(7), info.saleCode, 6))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(8), info.saleHostName, 40))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(9), info.saleName, 80))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(10), info.fromDate, 8))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(11), info.toDate, 8))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(12), info.barei, 1))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(13), info.price, 10))

  End Sub
  ''' <summary>
  ''' The key is kettoNum, saleCode and fromDate, reusing paramSALE entries 3, 7 and 10. The same
  ''' binding serves both the select in cmd1 and the delete in cmd3.
  ''' </summary>
  Public Sub SetInfoParentKey(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.SALE)
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(3), info.kettoNum, 10))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(7), info.saleCode, 6))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramSALE(10), info.fromDate, 8))
  End Sub
End Class
#End Region

#Region "HY 馬名の意味由来データインポート処理"

''' <summary>
''' Same insert, replace or skip flow as clsImportHS, but for the BAMEIORIGIN statements, with
''' kettoNum as the only key.
''' </summary>
Class clsImportHY

  Private con As IDbConnection
  ''' <summary>
  ''' These Shared commands belong to clsImportHY alone, separate from clsImportHS's, yet a new
  ''' clsImportHY still rebinds them for all of its instances.
  ''' </summary>
  Public Shared cmd1 As IDbCommand
  Public Shared cmd2 As IDbCommand
  Public Shared cmd3 As IDbCommand


  Sub New(ByRef cn As IDbConnection)

    con = cn

    cmd1 = con.CreateCommand
    cmd2 = con.CreateCommand
    cmd3 = con.CreateCommand

    cmd1.CommandText = SharedSql.sql.selectBAMEIORIGIN
    cmd2.CommandText = SharedSql.sql.insertBAMEIORIGIN
    cmd3.CommandText = SharedSql.sql.deleteBAMEIORIGIN
  End Sub

  ' データ区分に応じたデータの解析及びデータ追加

  Function Add(ByRef bBuff() As Byte) As Integer

    ' 構造体への分解代入
    Dim hi As New JVLink_Stluct.JV_HY
    hi.SetData(bBuff)

    '-------馬名の親作成------------------

    AddParent(hi.parentInfo)

    ' Like the HS importer, reports 1 whether AddParent wrote or skipped the row.
    Return (1)

  End Function

  Function AddParent(ByRef info As JVLink_Stluct.BAMEIORIGIN) As Boolean
    Dim rtn As Boolean = False
    Dim rtnCode As Integer = CheckExistParent(info)

    If rtnCode = 0 Then
      ' 親が存在しない

      InsertDBParent(info)
      rtn = True

    ElseIf rtnCode = 1 Then
      ' 親が存在する

      UpdateDBParent(info)
      rtn = True

    Else
      ' 親のデータのほうが新しい場合は更新しない

      rtn = False
    End If

    Return rtn
  End Function

  Private Function CheckExistParent(ByRef info As JVLink_Stluct.BAMEIORIGIN) As Integer

    cmd1.Parameters.Clear()

    ' Parameterの埋め込み
    SetInfoParentKey(cmd1, info)

    ' 検索実行
    Dim rtnObject As Object = cmd1.ExecuteScalar

    ' Nothing means no row with this kettoNum, so the record is inserted; DBNull leads to a
    ' replace, and a stored makeDate is compared as a string.
    If rtnObject Is Nothing Then
      ' データが見つからない場合

      Return (0)
    ElseIf DBNull.Value.Equals(rtnObject) Then
      Return (1)

    Else
      ' データが見つかった場合

      Dim cmpMakeDate As String = CStr(rtnObject)

      ' 作成日比較（大きい場合及び一致する場合は更新）

      If cmpMakeDate <= info.makeDate Then
        ' キーは同じだが更新されたデータ
        Return (1)
      Else
        ' このデータより後に更新されたデータがある
        Return (2)
      End If

    End If

  End Function
  Public Function InsertDBParent(ByRef info As JVLink_Stluct.BAMEIORIGIN) As Boolean

    cmd2.Parameters.Clear()

    ' Parameterの埋め込み
    SetInfoParent(cmd2, info)

    'ExecuteNonQueryの戻り値は、影響を受けたレコード数。
    Dim rec As Integer = cmd2.ExecuteNonQuery()

    If rec <> 1 Then

      Throw New EveryDbException("BAMEIORIGINデータのInsertに失敗しました。")

    End If

  End Function

  Public Function UpdateDBParent(ByRef info As JVLink_Stluct.BAMEIORIGIN) As Boolean

    cmd3.Parameters.Clear()

    ' Parameterの埋め込み
    SetInfoParentKey(cmd3, info)

    Dim rec As Integer = cmd3.ExecuteNonQuery()

    If rec <> 1 Then

      ' The delete keys only on kettoNum, so the count is 1 only when exactly one row holds that
      ' kettoNum.
      Throw New EveryDbException("BAMEIORIGINデータの削除に失敗しました。")

    End If

    ' Parentの追加

    InsertDBParent(info)

  End Function

  ''' <summary>
  ''' Binds six fields in paramBAMEIORIGIN index order; bamei is sized 36 and origin 64.
  ''' </summary>
  Public Sub SetInfoParent(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.BAMEIORIGIN)

    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramBAMEIORIGIN(0), info.recordSpec, 2))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramBAMEIORIGIN(1), info.dataKubun, 1))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramBAMEIORIGIN(2), info.makeDate, 8))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramBAMEIORIGIN(3), info.kettoNum, 10))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramBAMEIORIGIN(4), info.bamei, 36))
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramBAMEIORIGIN(5), info.origin, 64))

  End Sub
  Public Sub SetInfoParentKey(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.BAMEIORIGIN)
    ' Only entry 3, kettoNum, is bound, so one horse has at most one origin row through this path.
    cmd.Parameters.Add(EveryDbParameter.Create(SharedSql.sql.paramBAMEIORIGIN(3), info.kettoNum, 10))
  End Sub
End Class
#End Region
