' Converts registered SQL statements and parameter names into the placeholder syntax of the
' configured database type. It also supplies helpers used around database loading: a lazily
' created shared clsSql holder, a progress record with code-to-Japanese-label lookups, a
' message-only exception and a factory for provider-specific VarChar parameters. Every conversion
' and parameter factory reads clsSettingManage.setting.dbType at call time. So SQL text (regRepSql
' through initSql), parameter names (regRepParam) and parameter objects (EveryDbParameter.create)
' only agree when that setting is the same across those calls. initSql must run while the
' statement fields still hold the ?:@NNNname form.
Option Explicit On
Option Strict On

Imports System.Text.RegularExpressions


Partial Public Class clsSql

    ''' <summary>
    ''' SQLを置換
    ''' </summary>
    ''' <param name="instr">登録されたSQL</param>
    ''' <returns>整形後のSQL</returns>
    ''' <remarks>
    '''　SQL は、 ?:@001time の形式で登録する。
    ''' 実行時に、DBに対応したパラメータの書式にする。
    ''' 例）SQLServer・MySQL ?:@001time → @001
    '''     Oracle・PostgreSQL ?:@001time → :time
    '''     その他 ?:@001time → ?
    ''' </remarks>
    Public Shared Function regRepSql(ByVal instr As String) As String
        Dim outstr As String = ""

        ' The dbtype field is overwritten with the current setting on every call, so the branch
        ' taken follows the configuration at the moment of the call, not when the statements were
        ' registered.
        dbtype = clsSettingManage.setting.dbType

        ' Types 1 and 2 keep the three-digit number as a named marker, so 'WHERE a = ?:@001time'
        ' becomes 'WHERE a = @001'. The pattern needs exactly three digits followed by at least
        ' one word character. \w+ stops at the first non-word character, so in '?:@002name,' only
        ' '?:@002name' is replaced and the comma stays.
        If dbtype = 1 Or dbtype = 2 Then
            ' A failure in either Replace is caught, and the method returns whatever outstr held
            ' at that point. That is the empty string if the first Replace failed, for example on
            ' a Nothing input.
            Try
                outstr = Regex.Replace(instr, "\?:@(\d\d\d)(\w+)", "@$1")
                ' Collapsing every run of whitespace, including line breaks and tabs, to one space
                ' turns a multi-line registered statement into a single line.
                outstr = Regex.Replace(outstr, "\s+", " ")
            Catch ex As Exception
            End Try
        ElseIf dbtype = 3 Then
            ' Type 3 uses anonymous '?' markers like the default branch, then brackets a column
            ' named time in the two patterns below.
            outstr = Regex.Replace(instr, "\?:@(\d\d\d)(\w+)", "?")
            outstr = Regex.Replace(outstr, "\s+", " ")
            ' These rewrites run after whitespace is collapsed, so they see at most one space:
            ' ',time,' in a column list becomes ',[time],', and ',time =' becomes ',[time] ='.
            ' Forms such as ', time,' or ',time=' do not match and are left unchanged.
            outstr = Regex.Replace(outstr, ",time,", ",[time],")
            outstr = Regex.Replace(outstr, ",time +=", ",[time] =")
        ElseIf dbtype = 4 Then
            ' Types 4 and 5 drop the number and keep the name after a colon: '?:@001time' becomes
            ' ':time'.
            outstr = Regex.Replace(instr, "\?:@(\d\d\d)(\w+)", ":$2")
            outstr = Regex.Replace(outstr, "\s+", " ")
        ElseIf dbtype = 5 Then
            outstr = Regex.Replace(instr, "\?:@(\d\d\d)(\w+)", ":$2")
            outstr = Regex.Replace(outstr, "\s+", " ")
        Else
            ' Every other type, including any unlisted value, gets an anonymous '?'. Parameters
            ' then bind by position and must be added in the order their markers appear in the
            ' statement.
            outstr = Regex.Replace(instr, "\?:@(\d\d\d)(\w+)", "?")
            outstr = Regex.Replace(outstr, "\s+", " ")
        End If
        Return outstr
    End Function

    ''' <summary>
    ''' パラメータを置換
    ''' </summary>
    ''' <param name="instr">パラメータに対応したSQL</param>
    ''' <returns>整形後のパラメータ</returns>
    ''' <remarks>
    '''　SQL は、 ?:@001time の形式で登録する。
    ''' 実行時に、DBに対応したパラメータの書式にする。
    ''' 例）SQLServer・MySQL ?:@001time → @001
    '''     Oracle・PostgreSQL ?:@001time → time
    '''     その他 ?:@001time → @time
    ''' </remarks>
    Public Function regRepParam(ByVal instr As String) As String
        Dim outstr As String = ""

        dbtype = clsSettingManage.setting.dbType

        ' Produces the name for the parameter object that pairs with the marker regRepSql leaves
        ' in the SQL text. For types 1 and 2, '?:@001time' becomes '@001', the same as the marker
        ' in the statement.
        If dbtype = 1 Or dbtype = 2 Then
            outstr = Regex.Replace(instr, "\?:@(\d\d\d)(\w+)", "@$1")
        ElseIf dbtype = 4 Then
            ' For types 4 and 5 the name is 'time', without the colon that regRepSql writes into
            ' the SQL text.
            outstr = Regex.Replace(instr, "\?:@(\d\d\d)(\w+)", "$2")
        ElseIf dbtype = 5 Then
            outstr = Regex.Replace(instr, "\?:@(\d\d\d)(\w+)", "$2")
        Else
            ' Type 3 and every other type fall here and get '@time'. Their SQL text holds '?', so
            ' this name only labels the parameter and binding follows order. Unlike regRepSql, no
            ' whitespace is collapsed here.
            outstr = Regex.Replace(instr, "\?:@(\d\d\d)(\w+)", "@$2")
        End If
        Return outstr
    End Function

    ''' <summary>
    ''' SQL文作成
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub initSql()
        ' Each statement field is replaced in place by its converted text. A second call leaves
        ' the fields unchanged, because converted text no longer contains '?:@NNN' markers and the
        ' type 3 column rewrites no longer match. For the same reason, changing dbType after this
        ' has run does not reconvert the statements.
        selectTOKU_RACE = regRepSql(selectTOKU_RACE)
        insertTOKU_RACE = regRepSql(insertTOKU_RACE)
        deleteTOKU_RACE = regRepSql(deleteTOKU_RACE)
        selectTOKU = regRepSql(selectTOKU)
        insertTOKU = regRepSql(insertTOKU)
        deleteTOKU = regRepSql(deleteTOKU)
        selectRACE = regRepSql(selectRACE)
        insertRACE = regRepSql(insertRACE)
        deleteRACE = regRepSql(deleteRACE)
        selectUMA_RACE = regRepSql(selectUMA_RACE)
        insertUMA_RACE = regRepSql(insertUMA_RACE)
        deleteUMA_RACE = regRepSql(deleteUMA_RACE)
        selectHARAI = regRepSql(selectHARAI)
        insertHARAI = regRepSql(insertHARAI)
        deleteHARAI = regRepSql(deleteHARAI)
        selectHYOSU = regRepSql(selectHYOSU)
        insertHYOSU = regRepSql(insertHYOSU)
        deleteHYOSU = regRepSql(deleteHYOSU)
        selectHYOSU_TANPUKU = regRepSql(selectHYOSU_TANPUKU)
        insertHYOSU_TANPUKU = regRepSql(insertHYOSU_TANPUKU)
        deleteHYOSU_TANPUKU = regRepSql(deleteHYOSU_TANPUKU)
        selectHYOSU_WAKU = regRepSql(selectHYOSU_WAKU)
        insertHYOSU_WAKU = regRepSql(insertHYOSU_WAKU)
        deleteHYOSU_WAKU = regRepSql(deleteHYOSU_WAKU)
        selectHYOSU_UMARENWIDE = regRepSql(selectHYOSU_UMARENWIDE)
        insertHYOSU_UMARENWIDE = regRepSql(insertHYOSU_UMARENWIDE)
        deleteHYOSU_UMARENWIDE = regRepSql(deleteHYOSU_UMARENWIDE)
        selectHYOSU_UMATAN = regRepSql(selectHYOSU_UMATAN)
        insertHYOSU_UMATAN = regRepSql(insertHYOSU_UMATAN)
        deleteHYOSU_UMATAN = regRepSql(deleteHYOSU_UMATAN)
        selectHYOSU_SANREN = regRepSql(selectHYOSU_SANREN)
        insertHYOSU_SANREN = regRepSql(insertHYOSU_SANREN)
        deleteHYOSU_SANREN = regRepSql(deleteHYOSU_SANREN)
        selectHYOSU2 = regRepSql(selectHYOSU2)
        insertHYOSU2 = regRepSql(insertHYOSU2)
        deleteHYOSU2 = regRepSql(deleteHYOSU2)
        selectHYOSU_SANRENTAN = regRepSql(selectHYOSU_SANRENTAN)
        insertHYOSU_SANRENTAN = regRepSql(insertHYOSU_SANRENTAN)
        deleteHYOSU_SANRENTAN = regRepSql(deleteHYOSU_SANRENTAN)
        selectODDS_TANPUKUWAKU_HEAD = regRepSql(selectODDS_TANPUKUWAKU_HEAD)
        insertODDS_TANPUKUWAKU_HEAD = regRepSql(insertODDS_TANPUKUWAKU_HEAD)
        deleteODDS_TANPUKUWAKU_HEAD = regRepSql(deleteODDS_TANPUKUWAKU_HEAD)
        selectODDS_TANPUKU = regRepSql(selectODDS_TANPUKU)
        insertODDS_TANPUKU = regRepSql(insertODDS_TANPUKU)
        deleteODDS_TANPUKU = regRepSql(deleteODDS_TANPUKU)
        selectODDS_WAKU = regRepSql(selectODDS_WAKU)
        insertODDS_WAKU = regRepSql(insertODDS_WAKU)
        deleteODDS_WAKU = regRepSql(deleteODDS_WAKU)
        selectODDS_UMAREN_HEAD = regRepSql(selectODDS_UMAREN_HEAD)
        insertODDS_UMAREN_HEAD = regRepSql(insertODDS_UMAREN_HEAD)
        deleteODDS_UMAREN_HEAD = regRepSql(deleteODDS_UMAREN_HEAD)
        selectODDS_UMAREN = regRepSql(selectODDS_UMAREN)
        insertODDS_UMAREN = regRepSql(insertODDS_UMAREN)
        deleteODDS_UMAREN = regRepSql(deleteODDS_UMAREN)
        selectODDS_WIDE_HEAD = regRepSql(selectODDS_WIDE_HEAD)
        insertODDS_WIDE_HEAD = regRepSql(insertODDS_WIDE_HEAD)
        deleteODDS_WIDE_HEAD = regRepSql(deleteODDS_WIDE_HEAD)
        selectODDS_WIDE = regRepSql(selectODDS_WIDE)
        insertODDS_WIDE = regRepSql(insertODDS_WIDE)
        deleteODDS_WIDE = regRepSql(deleteODDS_WIDE)
        selectODDS_UMATAN_HEAD = regRepSql(selectODDS_UMATAN_HEAD)
        insertODDS_UMATAN_HEAD = regRepSql(insertODDS_UMATAN_HEAD)
        deleteODDS_UMATAN_HEAD = regRepSql(deleteODDS_UMATAN_HEAD)
        selectODDS_UMATAN = regRepSql(selectODDS_UMATAN)
        insertODDS_UMATAN = regRepSql(insertODDS_UMATAN)
        deleteODDS_UMATAN = regRepSql(deleteODDS_UMATAN)
        selectODDS_SANREN_HEAD = regRepSql(selectODDS_SANREN_HEAD)
        insertODDS_SANREN_HEAD = regRepSql(insertODDS_SANREN_HEAD)
        deleteODDS_SANREN_HEAD = regRepSql(deleteODDS_SANREN_HEAD)
        selectODDS_SANREN = regRepSql(selectODDS_SANREN)
        insertODDS_SANREN = regRepSql(insertODDS_SANREN)
        deleteODDS_SANREN = regRepSql(deleteODDS_SANREN)
        selectODDS_SANRENTAN_HEAD = regRepSql(selectODDS_SANRENTAN_HEAD)
        insertODDS_SANRENTAN_HEAD = regRepSql(insertODDS_SANRENTAN_HEAD)
        deleteODDS_SANRENTAN_HEAD = regRepSql(deleteODDS_SANRENTAN_HEAD)
        selectODDS_SANRENTAN = regRepSql(selectODDS_SANRENTAN)
        insertODDS_SANRENTAN = regRepSql(insertODDS_SANRENTAN)
        deleteODDS_SANRENTAN = regRepSql(deleteODDS_SANRENTAN)
        selectUMA = regRepSql(selectUMA)
        insertUMA = regRepSql(insertUMA)
        deleteUMA = regRepSql(deleteUMA)
        selectKISYU = regRepSql(selectKISYU)
        insertKISYU = regRepSql(insertKISYU)
        deleteKISYU = regRepSql(deleteKISYU)
        selectKISYU_SEISEKI = regRepSql(selectKISYU_SEISEKI)
        insertKISYU_SEISEKI = regRepSql(insertKISYU_SEISEKI)
        deleteKISYU_SEISEKI = regRepSql(deleteKISYU_SEISEKI)
        selectCHOKYO = regRepSql(selectCHOKYO)
        insertCHOKYO = regRepSql(insertCHOKYO)
        deleteCHOKYO = regRepSql(deleteCHOKYO)
        selectCHOKYO_SEISEKI = regRepSql(selectCHOKYO_SEISEKI)
        insertCHOKYO_SEISEKI = regRepSql(insertCHOKYO_SEISEKI)
        deleteCHOKYO_SEISEKI = regRepSql(deleteCHOKYO_SEISEKI)
        selectSEISAN = regRepSql(selectSEISAN)
        insertSEISAN = regRepSql(insertSEISAN)
        deleteSEISAN = regRepSql(deleteSEISAN)
        selectBANUSI = regRepSql(selectBANUSI)
        insertBANUSI = regRepSql(insertBANUSI)
        deleteBANUSI = regRepSql(deleteBANUSI)
        selectHANSYOKU = regRepSql(selectHANSYOKU)
        insertHANSYOKU = regRepSql(insertHANSYOKU)
        deleteHANSYOKU = regRepSql(deleteHANSYOKU)
        selectSANKU = regRepSql(selectSANKU)
        insertSANKU = regRepSql(insertSANKU)
        deleteSANKU = regRepSql(deleteSANKU)
        selectRECORD = regRepSql(selectRECORD)
        insertRECORD = regRepSql(insertRECORD)
        deleteRECORD = regRepSql(deleteRECORD)
        selectHANRO = regRepSql(selectHANRO)
        insertHANRO = regRepSql(insertHANRO)
        deleteHANRO = regRepSql(deleteHANRO)
        selectBATAIJYU = regRepSql(selectBATAIJYU)
        insertBATAIJYU = regRepSql(insertBATAIJYU)
        deleteBATAIJYU = regRepSql(deleteBATAIJYU)
        selectTENKO_BABA = regRepSql(selectTENKO_BABA)
        insertTENKO_BABA = regRepSql(insertTENKO_BABA)
        deleteTENKO_BABA = regRepSql(deleteTENKO_BABA)
        selectTORIKESI_JYOGAI = regRepSql(selectTORIKESI_JYOGAI)
        insertTORIKESI_JYOGAI = regRepSql(insertTORIKESI_JYOGAI)
        deleteTORIKESI_JYOGAI = regRepSql(deleteTORIKESI_JYOGAI)
        selectKISYU_CHANGE = regRepSql(selectKISYU_CHANGE)
        insertKISYU_CHANGE = regRepSql(insertKISYU_CHANGE)
        deleteKISYU_CHANGE = regRepSql(deleteKISYU_CHANGE)
        selectHASSOU_JIKOKU_CHANGE = regRepSql(selectHASSOU_JIKOKU_CHANGE)
        insertHASSOU_JIKOKU_CHANGE = regRepSql(insertHASSOU_JIKOKU_CHANGE)
        deleteHASSOU_JIKOKU_CHANGE = regRepSql(deleteHASSOU_JIKOKU_CHANGE)
        selectCOURSE_CHANGE = regRepSql(selectCOURSE_CHANGE)
        insertCOURSE_CHANGE = regRepSql(insertCOURSE_CHANGE)
        deleteCOURSE_CHANGE = regRepSql(deleteCOURSE_CHANGE)
        selectMINING = regRepSql(selectMINING)
        insertMINING = regRepSql(insertMINING)
        deleteMINING = regRepSql(deleteMINING)
        selectSCHEDULE = regRepSql(selectSCHEDULE)
        insertSCHEDULE = regRepSql(insertSCHEDULE)
        deleteSCHEDULE = regRepSql(deleteSCHEDULE)
        selectJODDS_TANPUKUWAKU_HEAD = regRepSql(selectJODDS_TANPUKUWAKU_HEAD)
        insertJODDS_TANPUKUWAKU_HEAD = regRepSql(insertJODDS_TANPUKUWAKU_HEAD)
        deleteJODDS_TANPUKUWAKU_HEAD = regRepSql(deleteJODDS_TANPUKUWAKU_HEAD)
        selectJODDS_TANPUKU = regRepSql(selectJODDS_TANPUKU)
        insertJODDS_TANPUKU = regRepSql(insertJODDS_TANPUKU)
        deleteJODDS_TANPUKU = regRepSql(deleteJODDS_TANPUKU)
        selectJODDS_WAKU = regRepSql(selectJODDS_WAKU)
        insertJODDS_WAKU = regRepSql(insertJODDS_WAKU)
        deleteJODDS_WAKU = regRepSql(deleteJODDS_WAKU)
        selectJODDS_UMAREN_HEAD = regRepSql(selectJODDS_UMAREN_HEAD)
        insertJODDS_UMAREN_HEAD = regRepSql(insertJODDS_UMAREN_HEAD)
        deleteJODDS_UMAREN_HEAD = regRepSql(deleteJODDS_UMAREN_HEAD)
        selectJODDS_UMAREN = regRepSql(selectJODDS_UMAREN)
        insertJODDS_UMAREN = regRepSql(insertJODDS_UMAREN)
        deleteJODDS_UMAREN = regRepSql(deleteJODDS_UMAREN)
        selectSALE = regRepSql(selectSALE)
        insertSALE = regRepSql(insertSALE)
        deleteSALE = regRepSql(deleteSALE)
        selectBAMEIORIGIN = regRepSql(selectBAMEIORIGIN)
        insertBAMEIORIGIN = regRepSql(insertBAMEIORIGIN)
        deleteBAMEIORIGIN = regRepSql(deleteBAMEIORIGIN)
    End Sub


End Class

''' <summary>
''' SQLパラメータクラス
''' </summary>
''' <remarks></remarks>
Public Class SharedSql

    ''' <summary>SQL文のリスト</summary>
    ''' <remarks></remarks>
    Public Shared sql As clsSql

    ''' <summary>
    ''' The clsSql instance is created only once. createSql still runs on every make call, including
    ''' calls that reuse the existing instance.
    ''' </summary>
    Public Shared Sub make()
        If sql Is Nothing Then
            sql = New clsSql
        End If
        sql.createSql()
    End Sub

End Class

''' <summary>
''' Holds progress counters and the current data and file kind codes, and turns those codes into
''' display text through two code-to-label tables.
''' </summary>
Class clsStatus
    ''' <summary>
    ''' init sets phase to PHASE0; the defined phase values jump from 3 to 9.
    ''' </summary>
    Public Const PHASE0 As Integer = 0
    Public Const PHASE1 As Integer = 1
    Public Const PHASE2 As Integer = 2
    Public Const PHASE3 As Integer = 3
    Public Const PHASE9 As Integer = 9

    Public phase As Integer
    Public valDataNow As Integer
    Public valDataAll As Integer
    Public valDownNow As Integer
    Public valDownAll As Integer
    Public valFileNow As Integer
    Public valFileAll As Integer
    Public valDataKind As String
    Public valFileKind As String
    Public valRecParent As Integer
    Public valRecChild As Integer

    ''' <summary>
    ''' The instances created here are replaced by getFileKind and getDataKind during construction.
    ''' </summary>
    Private DATA_KIND As New Hashtable
    Private FILE_KIND As New Hashtable

    Public Sub dump()
    End Sub

    ''' <summary>
    ''' Fills both code tables once per instance. init only resets counters and codes and never
    ''' touches the tables, so later init calls keep the labels available.
    ''' </summary>
    Public Sub New()
        init()
        getFileKind()
        getDataKind()

    End Sub

    ''' <summary>
    ''' Resets every counter to 0, both kind codes to empty strings and phase to PHASE0.
    ''' </summary>
    Public Sub init()
        phase = PHASE0
        valDataNow = 0
        valDataAll = 0
        valDownNow = 0
        valDownAll = 0
        valFileNow = 0
        valFileAll = 0
        valDataKind = ""
        valFileKind = ""
        valRecParent = 0
        valRecChild = 0
    End Sub


    '発表データ区分の日本語
    ''' <summary>発表データの種別を日本語で
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getTxtDataKind() As String
        ' Returns 'label(code)', so valDataKind 'RACE' gives 'レース情報(RACE)'. An empty or Nothing
        ' code gives an empty string. For a code not in the table the Hashtable indexer returns
        ' Nothing, which StringBuilder.Append adds as nothing, so 'XXXX' gives '(XXXX)'. Keys are
        ' matched case-sensitively.
        Dim buff As New System.Text.StringBuilder("")
        If Not valDataKind Is Nothing AndAlso Not valDataKind.Equals("") Then
            buff.Append(DATA_KIND(valDataKind))
            buff.Append("(")
            buff.Append(valDataKind)
            buff.Append(")")
        End If
        Return buff.ToString
    End Function

    'ファイル区分の日本語
    ''' <summary>発表データ内のファイルの種別を日本語で
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getTxtFileKind() As String
        ' Same format as getTxtDataKind but over the file kind table, so 'RA' gives 'レース詳細(RA)'.
        Dim buff As New System.Text.StringBuilder("")
        If Not valFileKind Is Nothing AndAlso Not valFileKind.Equals("") Then
            buff.Append(FILE_KIND(valFileKind))
            buff.Append("(")
            buff.Append(valFileKind)
            buff.Append(")")
        End If
        Return buff.ToString
    End Function

    'ファイル区分読み込み
    Private Sub getFileKind()

        ' Hashtable.Add throws on a key already present, so each code may appear only once; a
        ' repeated code would make the clsStatus constructor fail.
        FILE_KIND = New Hashtable

        FILE_KIND.Add("TK", "特別登録馬")
        FILE_KIND.Add("RA", "レース詳細")
        FILE_KIND.Add("SE", "馬毎レース情報")
        FILE_KIND.Add("HR", "払戻")
        FILE_KIND.Add("H1", "票数1")
        FILE_KIND.Add("H6", "票数6（３連単）")
        FILE_KIND.Add("O1", "オッズ1（単複枠）")
        FILE_KIND.Add("O2", "オッズ2（馬連）")
        FILE_KIND.Add("O3", "オッズ3（ワイド）")
        FILE_KIND.Add("O4", "オッズ4（馬単）")
        FILE_KIND.Add("O5", "オッズ5（３連複）")
        FILE_KIND.Add("O6", "オッズ6（３連単）")
        FILE_KIND.Add("UM", "競走馬マスタ")
        FILE_KIND.Add("KS", "騎手マスタ")
        FILE_KIND.Add("CH", "調教師マスタ")
        FILE_KIND.Add("BR", "生産者マスタ")
        FILE_KIND.Add("BN", "馬主マスタ")
        FILE_KIND.Add("HN", "繁殖馬マスタ")
        FILE_KIND.Add("SK", "産駒マスタ")
        FILE_KIND.Add("RC", "レコードマスタ")
        FILE_KIND.Add("HC", "坂路調教")
        FILE_KIND.Add("WH", "馬体重")
        FILE_KIND.Add("WE", "天候馬場状態")
        FILE_KIND.Add("AV", "出走取消･競走除外")
        FILE_KIND.Add("DM", "データマイニング予想")
        FILE_KIND.Add("JC", "騎手変更")
        FILE_KIND.Add("YS", "開催スケジュール")
        FILE_KIND.Add("TC", "発走時刻変更")
        FILE_KIND.Add("CC", "コース変更")
        FILE_KIND.Add("HS", "競走馬市場取引価格")
        FILE_KIND.Add("HY", "馬名の意味由来情報")
    End Sub

    'データ区分読み込み
    Private Sub getDataKind()

        ' Labels may repeat, as RCOV and TCOV share the same text; only the codes must be unique.
        DATA_KIND = New Hashtable

        DATA_KIND.Add("0B11", "速報馬体重")
        DATA_KIND.Add("0B12", "速報レース情報")
        DATA_KIND.Add("0B13", "速報データマイニング予想")
        DATA_KIND.Add("0B14", "速報開催情報")
        DATA_KIND.Add("0B20", "速報票数(全賭式)")
        DATA_KIND.Add("0B30", "速報オッズ(全賭式)")
        DATA_KIND.Add("0B31", "速報オッズ（単複枠）")
        DATA_KIND.Add("0B32", "速報オッズ（馬連）")
        DATA_KIND.Add("0B33", "速報オッズ（ワイド）")
        DATA_KIND.Add("0B34", "速報オッズ（馬単）")
        DATA_KIND.Add("0B35", "速報オッズ（３連複）")
        DATA_KIND.Add("0B36", "速報オッズ（３連単）")
        DATA_KIND.Add("0B41", "時系列オッズ（単複枠）")
        DATA_KIND.Add("0B42", "時系列オッズ（馬連）")
        DATA_KIND.Add("BLOD", "蓄積系ソフト用　血統情報")
        DATA_KIND.Add("DIFF", "蓄積系ソフト用　蓄積情報")
        DATA_KIND.Add("RACE", "レース情報")
        DATA_KIND.Add("RCOV", "非蓄積系ソフト用　補てん情報")
        DATA_KIND.Add("SLOP", "坂路調教情報")
        DATA_KIND.Add("TCOV", "非蓄積系ソフト用　補てん情報")
        DATA_KIND.Add("TOKU", "特別登録馬情報")
        DATA_KIND.Add("YSCH", "開催スケジュール")
        DATA_KIND.Add("HOSE", "競走馬市場取引価格")
        DATA_KIND.Add("HOYU", "馬名の意味由来情報")

    End Sub
End Class

''' <summary>
''' DB APIの例外
''' </summary>
''' <remarks></remarks>
Public Class EveryDbException
    Inherits Exception
    ''' <summary>
    ''' Carries only a message; no inner exception is kept.
    ''' </summary>
    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class

''' <summary>
''' DBパラメータクラス
''' </summary>
''' <remarks></remarks>
Public Class EveryDbParameter
    ''' <summary>
    ''' 項目の桁数（LEN_n = n）
    ''' </summary>
    Public Enum Len
        ''' <summary>
        ''' Each member's value equals the field width in characters that its name states, for use
        ''' as a parameter size.
        ''' </summary>
        LEN_1 = 1
        LEN_2 = 2
        LEN_3 = 3
        LEN_4 = 4
        LEN_5 = 5
        LEN_6 = 6
        LEN_8 = 8
        LEN_10 = 10
        LEN_12 = 12
        LEN_20 = 20
        LEN_34 = 34
        LEN_36 = 36
        LEN_60 = 60
        LEN_70 = 70
        LEN_120 = 120
    End Enum

    ''' <summary>
    ''' Shared by both create overloads and overwritten by every create call with the current
    ''' setting.
    ''' </summary>
    Private Shared dbtype As Integer

    ''' <summary>
    ''' Builds the provider-specific VarChar parameter for the configured database type and sets its
    ''' value. Types 1 and 2 use SqlClient, 4 OracleClient, 5 Npgsql, and every other type,
    ''' including 3, uses ODBC. The name should come from regRepParam so it matches the marker in
    ''' SQL text converted under the same setting. size is the maximum length given to the provider.
    ''' </summary>
    Public Shared Function create(ByVal param As String, ByVal value As String, ByVal size As Integer) As System.Data.IDbDataParameter
        dbtype = clsSettingManage.setting.dbType

        If dbtype = 1 Or dbtype = 2 Then
            Dim ret As New System.Data.SqlClient.SqlParameter(param, SqlDbType.VarChar, size)
            ret.Value = value
            Return ret
        ElseIf dbtype = 4 Then
            Dim ret As New System.Data.OracleClient.OracleParameter(param, System.Data.OracleClient.OracleType.VarChar, size)
            ret.Value = value
            Return ret
        ElseIf dbtype = 5 Then
            Dim ret As New Npgsql.NpgsqlParameter(param, NpgsqlTypes.NpgsqlDbType.Varchar, size)
            ret.Value = value
            Return ret
        Else
            Dim ret As New System.Data.Odbc.OdbcParameter(param, System.Data.Odbc.OdbcType.VarChar, size)
            ret.Value = value
            Return ret
        End If
    End Function

    ''' <summary>
    ''' Same provider choice as the three-argument overload, but Value is left unset for the caller
    ''' to assign afterwards.
    ''' </summary>
    Public Shared Function create(ByVal param As String, ByVal size As Integer) As System.Data.IDbDataParameter
        dbtype = clsSettingManage.setting.dbType

        If dbtype = 1 Or dbtype = 2 Then
            Dim ret As New System.Data.SqlClient.SqlParameter(param, SqlDbType.VarChar, size)
            Return ret
        ElseIf dbtype = 4 Then
            Dim ret As New System.Data.OracleClient.OracleParameter(param, System.Data.OracleClient.OracleType.VarChar, size)
            Return ret
        ElseIf dbtype = 5 Then
            Dim ret As New Npgsql.NpgsqlParameter(param, NpgsqlTypes.NpgsqlDbType.Varchar, size)
            Return ret
        Else
            Dim ret As New System.Data.Odbc.OdbcParameter(param, System.Data.Odbc.OdbcType.VarChar, size)
            Return ret
        End If
    End Function
End Class
