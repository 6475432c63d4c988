' Holds the SQL text that the program uses for many tables. Each table gets a public select
' string, an insert string, a delete string and a string array of parameters, and all of them are
' Nothing until something assigns them. createSql is the single entry point: it runs five
' initialization routines one after another, starting with the select initializer and ending with
' the parameter initializer. Two Shared functions, which need no instance, build a query that
' fetches dataKubun and makeDate from a caller-named table for one race key. Each passes its text
' to regRepSql and returns the result. With Option Explicit On, every variable must be declared
' before it is used.
Option Explicit On 


''' <summary>
''' SQL文を扱うクラス
''' </summary>
Partial Public Class clsSql

#Region "生成SQLの初期起動処理"
       ''' <summary>
       ''' 生成するSQL文の初期化処理を行う
       ''' </summary>
       ''' <remarks></remarks>
Public Sub createSql()

	'初期表示SQLの読込み
	initSelectSql()
	'登録用SQLの設定
	initInsertSql()
	'削除用SQLの設定
	initDeleteSql()
	'初期画面で使用するSQLの設定
	initSql()
	'パラメータSQLの設定
	initParamSql()

	' By this point every initializer has returned. Exit Sub leaves exactly as falling through to
	' End Sub would, so any new initialization step must be placed above this line.
	Exit Sub

End Sub
       ''' <summary>
       ''' Returns a query for the dataKubun and makeDate columns of the named table, filtered on
       ''' year, monthDay, jyoCD, kaiji, nichiji and raceNum. It is Shared and reads no instance
       ''' field, so it can be called without an instance and without createSql having run. The
       ''' caller receives whatever regRepSql produces from the built text, not the raw text itself.
       ''' </summary>
       Public Shared Function getKubunSql(ByVal table As String) As String
           ' A StringBuilder collects the fragments through appends, and they are joined into one
           ' string only once, at the end.
           Dim sbSql = New System.Text.StringBuilder
           ' Only two columns are selected, so in the result dataKubun is at position 0 and
           ' makeDate at position 1.
           sbSql.Append("Select dataKubun, makeDate from ")
           ' The table name is concatenated into the text exactly as given, so it must be a bare
           ' table name. For example, RACE yields "Select dataKubun, makeDate from RACE where
           ' ...". An empty string would leave "from  where", which is not valid SQL.
           sbSql.Append(table)
           ' The spaces on both sides of where keep the table name apart from the keyword and from
           ' the first condition.
           sbSql.Append(" where ")
           ' Each condition has the form column = ?:@NNNname, where the token holds a three-digit
           ' number followed by the column name. In this method the numbers run from 004 to 009,
           ' one per condition. The padding spaces only align the source text and do not change
           ' what the SQL means.
           sbSql.Append("year                        = ?:@004year              AND ")
           sbSql.Append("monthDay                    = ?:@005monthDay          AND ")
           ' The conditions are joined with AND, so a row matches only when all six columns equal
           ' their supplied values.
           sbSql.Append("jyoCD                       = ?:@006jyoCD             AND ")
           sbSql.Append("kaiji                       = ?:@007kaiji             AND ")
           sbSql.Append("nichiji                     = ?:@008nichiji           AND ")
           ' The last condition carries no AND, because a trailing AND would leave the WHERE
           ' clause ending in a dangling operator. To add a condition, put AND on this line and
           ' leave it off the new last line, as getKubunJikeiSql does with happyoTime.
           sbSql.Append("raceNum                     = ?:@009raceNum               ")

           ' ToString joins the fragments. For table RACE the string is "Select dataKubun,
           ' makeDate from RACE where year = ?:@004year AND monthDay = ?:@005monthDay AND ...
           ' raceNum = ?:@009raceNum", with the padding spaces kept. That string goes through
           ' regRepSql, and its result is returned unchanged.
           Return regRepSql(sbSql.ToString())
       End Function
       ''' <summary>
       ''' Builds the same query as getKubunSql plus a seventh condition on happyoTime, so only rows
       ''' of one race key at one happyoTime value match. Like getKubunSql, it is Shared and uses no
       ''' instance state, and it returns regRepSql's result rather than the raw text.
       ''' </summary>
       Public Shared Function getKubunJikeiSql(ByVal table As String) As String
           Dim sbSql = New System.Text.StringBuilder
           ' The select list is identical to the one in getKubunSql, so code reading either result
           ' can use the same column positions.
           sbSql.Append("Select dataKubun, makeDate from ")
           ' As in getKubunSql, the table name is inserted verbatim and must be a bare, non-empty
           ' table name for the text to be valid SQL.
           sbSql.Append(table)
           sbSql.Append(" where ")
           ' The first six conditions and their placeholder numbers repeat getKubunSql line for
           ' line. Any change to the race key there has to be copied here, or the two queries will
           ' stop matching the same rows.
           sbSql.Append("year                        = ?:@004year              AND ")
           sbSql.Append("monthDay                    = ?:@005monthDay          AND ")
           sbSql.Append("jyoCD                       = ?:@006jyoCD             AND ")
           sbSql.Append("kaiji                       = ?:@007kaiji             AND ")
           sbSql.Append("nichiji                     = ?:@008nichiji           AND ")
           ' Unlike the matching line in getKubunSql, raceNum is followed by AND here, because
           ' happyoTime now closes the clause.
           sbSql.Append("raceNum                     = ?:@009raceNum           AND ")
           ' Placeholder number 010 continues the sequence after 009, so every number stays unique
           ' within this statement. The trailing spaces carry no meaning.
           sbSql.Append("happyoTime                  = ?:@010happyoTime            ")

           ' This is the same regRepSql call as in getKubunSql, so both queries receive identical
           ' processing before they are returned.
           Return regRepSql(sbSql.ToString())
       End Function

#End Region

#Region "処理種別の選択SQL文の一覧定数定義"
       ''' <summary>TOKU_RACE表示SQL文</summary>
       Public selectTOKU_RACE As String
       ''' <summary>TOKU_RACE登録SQL文</summary>
       Public insertTOKU_RACE As String
       ''' <summary>TOKU_RACE削除SQL文</summary>
       Public deleteTOKU_RACE As String
       ''' <summary>TOKU_RACE Parameter</summary>
       Public paramTOKU_RACE() As String
       ''' <summary>TOKU表示SQL文</summary>
       Public selectTOKU As String
       ''' <summary>TOKU登録SQL文</summary>
       Public insertTOKU As String
       ''' <summary>TOKU削除SQL文</summary>
       Public deleteTOKU As String
       ''' <summary>TOKU Parameter</summary>
       Public paramTOKU() As String
       ''' <summary>RACE表示SQL文</summary>
       Public selectRACE As String
       ''' <summary>RACE登録SQL文</summary>
       Public insertRACE As String
       ''' <summary>RACE削除SQL文</summary>
       Public deleteRACE As String
       ''' <summary>RACE Parameter</summary>
       Public paramRACE() As String
       ''' <summary>UMA_RACE表示SQL文</summary>
       Public selectUMA_RACE As String
       ''' <summary>UMA_RACE登録SQL文</summary>
       Public insertUMA_RACE As String
       ''' <summary>UMA_RACE削除SQL文</summary>
       Public deleteUMA_RACE As String
       ''' <summary>UMA_RACE Parameter</summary>
       Public paramUMA_RACE() As String
       ''' <summary>HARAI表示SQL文</summary>
       Public selectHARAI As String
       ''' <summary>HARAI登録SQL文</summary>
       Public insertHARAI As String
       ''' <summary>HARAI削除SQL文</summary>
       Public deleteHARAI As String
       ''' <summary>HARAI Parameter</summary>
       Public paramHARAI() As String
       ''' <summary>HYOSU表示SQL文</summary>
       Public selectHYOSU As String
       ''' <summary>HYOSU登録SQL文</summary>
       Public insertHYOSU As String
       ''' <summary>HYOSU削除SQL文</summary>
       Public deleteHYOSU As String
       ''' <summary>HYOSU Parameter</summary>
       Public paramHYOSU() As String
       ''' <summary>HYOSU_TANPUKU表示SQL文</summary>
       Public selectHYOSU_TANPUKU As String
       ''' <summary>HYOSU_TANPUKU登録SQL文</summary>
       Public insertHYOSU_TANPUKU As String
       ''' <summary>HYOSU_TANPUKU削除SQL文</summary>
       Public deleteHYOSU_TANPUKU As String
       ''' <summary>HYOSU_TANPUKU Parameter</summary>
       Public paramHYOSU_TANPUKU() As String
       ''' <summary>HYOSU_WAKU表示SQL文</summary>
       Public selectHYOSU_WAKU As String
       ''' <summary>HYOSU_WAKU登録SQL文</summary>
       Public insertHYOSU_WAKU As String
       ''' <summary>HYOSU_WAKU削除SQL文</summary>
       Public deleteHYOSU_WAKU As String
       ''' <summary>HYOSU_WAKU Parameter</summary>
       Public paramHYOSU_WAKU() As String
       ''' <summary>HYOSU_UMARENWIDE表示SQL文</summary>
       Public selectHYOSU_UMARENWIDE As String
       ''' <summary>HYOSU_UMARENWIDE登録SQL文</summary>
       Public insertHYOSU_UMARENWIDE As String
       ''' <summary>HYOSU_UMARENWIDE削除SQL文</summary>
       Public deleteHYOSU_UMARENWIDE As String
       ''' <summary>HYOSU_UMARENWIDE Parameter</summary>
       Public paramHYOSU_UMARENWIDE() As String
       ''' <summary>HYOSU_UMATAN表示SQL文</summary>
       Public selectHYOSU_UMATAN As String
       ''' <summary>HYOSU_UMATAN登録SQL文</summary>
       Public insertHYOSU_UMATAN As String
       ''' <summary>HYOSU_UMATAN削除SQL文</summary>
       Public deleteHYOSU_UMATAN As String
       ''' <summary>HYOSU_UMATAN Parameter</summary>
       Public paramHYOSU_UMATAN() As String
       ''' <summary>HYOSU_SANREN表示SQL文</summary>
       Public selectHYOSU_SANREN As String
       ''' <summary>HYOSU_SANREN登録SQL文</summary>
       Public insertHYOSU_SANREN As String
       ''' <summary>HYOSU_SANREN削除SQL文</summary>
       Public deleteHYOSU_SANREN As String
       ''' <summary>HYOSU_SANREN Parameter</summary>
       Public paramHYOSU_SANREN() As String
       ''' <summary>HYOSU2表示SQL文</summary>
       Public selectHYOSU2 As String
       ''' <summary>HYOSU2登録SQL文</summary>
       Public insertHYOSU2 As String
       ''' <summary>HYOSU2削除SQL文</summary>
       Public deleteHYOSU2 As String
       ''' <summary>HYOSU2 Parameter</summary>
       Public paramHYOSU2() As String
       ''' <summary>HYOSU_SANRENTAN表示SQL文</summary>
       Public selectHYOSU_SANRENTAN As String
       ''' <summary>HYOSU_SANRENTAN登録SQL文</summary>
       Public insertHYOSU_SANRENTAN As String
       ''' <summary>HYOSU_SANRENTAN削除SQL文</summary>
       Public deleteHYOSU_SANRENTAN As String
       ''' <summary>HYOSU_SANRENTAN Parameter</summary>
       Public paramHYOSU_SANRENTAN() As String
       ''' <summary>ODDS_TANPUKUWAKU_HEAD表示SQL文</summary>
       Public selectODDS_TANPUKUWAKU_HEAD As String
       ''' <summary>ODDS_TANPUKUWAKU_HEAD登録SQL文</summary>
       Public insertODDS_TANPUKUWAKU_HEAD As String
       ''' <summary>ODDS_TANPUKUWAKU_HEAD削除SQL文</summary>
       Public deleteODDS_TANPUKUWAKU_HEAD As String
       ''' <summary>ODDS_TANPUKUWAKU_HEAD Parameter</summary>
       Public paramODDS_TANPUKUWAKU_HEAD() As String
       ''' <summary>ODDS_TANPUKU表示SQL文</summary>
       Public selectODDS_TANPUKU As String
       ''' <summary>ODDS_TANPUKU登録SQL文</summary>
       Public insertODDS_TANPUKU As String
       ''' <summary>ODDS_TANPUKU削除SQL文</summary>
       Public deleteODDS_TANPUKU As String
       ''' <summary>ODDS_TANPUKU Parameter</summary>
       Public paramODDS_TANPUKU() As String
       ''' <summary>ODDS_WAKU表示SQL文</summary>
       Public selectODDS_WAKU As String
       ''' <summary>ODDS_WAKU登録SQL文</summary>
       Public insertODDS_WAKU As String
       ''' <summary>ODDS_WAKU削除SQL文</summary>
       Public deleteODDS_WAKU As String
       ''' <summary>ODDS_WAKU Parameter</summary>
       Public paramODDS_WAKU() As String
       ''' <summary>ODDS_UMAREN_HEAD表示SQL文</summary>
       Public selectODDS_UMAREN_HEAD As String
       ''' <summary>ODDS_UMAREN_HEAD登録SQL文</summary>
       Public insertODDS_UMAREN_HEAD As String
       ''' <summary>ODDS_UMAREN_HEAD削除SQL文</summary>
       Public deleteODDS_UMAREN_HEAD As String
       ''' <summary>ODDS_UMAREN_HEAD Parameter</summary>
       Public paramODDS_UMAREN_HEAD() As String
       ''' <summary>ODDS_UMAREN表示SQL文</summary>
       Public selectODDS_UMAREN As String
       ''' <summary>ODDS_UMAREN登録SQL文</summary>
       Public insertODDS_UMAREN As String
       ''' <summary>ODDS_UMAREN削除SQL文</summary>
       Public deleteODDS_UMAREN As String
       ''' <summary>ODDS_UMAREN Parameter</summary>
       Public paramODDS_UMAREN() As String
       ''' <summary>ODDS_WIDE_HEAD表示SQL文</summary>
       Public selectODDS_WIDE_HEAD As String
       ''' <summary>ODDS_WIDE_HEAD登録SQL文</summary>
       Public insertODDS_WIDE_HEAD As String
       ''' <summary>ODDS_WIDE_HEAD削除SQL文</summary>
       Public deleteODDS_WIDE_HEAD As String
       ''' <summary>ODDS_WIDE_HEAD Parameter</summary>
       Public paramODDS_WIDE_HEAD() As String
       ''' <summary>ODDS_WIDE表示SQL文</summary>
       Public selectODDS_WIDE As String
       ''' <summary>ODDS_WIDE登録SQL文</summary>
       Public insertODDS_WIDE As String
       ''' <summary>ODDS_WIDE削除SQL文</summary>
       Public deleteODDS_WIDE As String
       ''' <summary>ODDS_WIDE Parameter</summary>
       Public paramODDS_WIDE() As String
       ''' <summary>ODDS_UMATAN_HEAD表示SQL文</summary>
       Public selectODDS_UMATAN_HEAD As String
       ''' <summary>ODDS_UMATAN_HEAD登録SQL文</summary>
       Public insertODDS_UMATAN_HEAD As String
       ''' <summary>ODDS_UMATAN_HEAD削除SQL文</summary>
       Public deleteODDS_UMATAN_HEAD As String
       ''' <summary>ODDS_UMATAN_HEAD Parameter</summary>
       Public paramODDS_UMATAN_HEAD() As String
       ''' <summary>ODDS_UMATAN表示SQL文</summary>
       Public selectODDS_UMATAN As String
       ''' <summary>ODDS_UMATAN登録SQL文</summary>
       Public insertODDS_UMATAN As String
       ''' <summary>ODDS_UMATAN削除SQL文</summary>
       Public deleteODDS_UMATAN As String
       ''' <summary>ODDS_UMATAN Parameter</summary>
       Public paramODDS_UMATAN() As String
       ''' <summary>ODDS_SANREN_HEAD表示SQL文</summary>
       Public selectODDS_SANREN_HEAD As String
       ''' <summary>ODDS_SANREN_HEAD登録SQL文</summary>
       Public insertODDS_SANREN_HEAD As String
       ''' <summary>ODDS_SANREN_HEAD削除SQL文</summary>
       Public deleteODDS_SANREN_HEAD As String
       ''' <summary>ODDS_SANREN_HEAD Parameter</summary>
       Public paramODDS_SANREN_HEAD() As String
       ''' <summary>ODDS_SANREN表示SQL文</summary>
       Public selectODDS_SANREN As String
       ''' <summary>ODDS_SANREN登録SQL文</summary>
       Public insertODDS_SANREN As String
       ''' <summary>ODDS_SANREN削除SQL文</summary>
       Public deleteODDS_SANREN As String
       ''' <summary>ODDS_SANREN Parameter</summary>
       Public paramODDS_SANREN() As String
       ''' <summary>ODDS_SANRENTAN_HEAD表示SQL文</summary>
       Public selectODDS_SANRENTAN_HEAD As String
       ''' <summary>ODDS_SANRENTAN_HEAD登録SQL文</summary>
       Public insertODDS_SANRENTAN_HEAD As String
       ''' <summary>ODDS_SANRENTAN_HEAD削除SQL文</summary>
       Public deleteODDS_SANRENTAN_HEAD As String
       ''' <summary>ODDS_SANRENTAN_HEAD Parameter</summary>
       Public paramODDS_SANRENTAN_HEAD() As String
       ''' <summary>ODDS_SANRENTAN表示SQL文</summary>
       Public selectODDS_SANRENTAN As String
       ''' <summary>ODDS_SANRENTAN登録SQL文</summary>
       Public insertODDS_SANRENTAN As String
       ''' <summary>ODDS_SANRENTAN削除SQL文</summary>
       Public deleteODDS_SANRENTAN As String
       ''' <summary>ODDS_SANRENTAN Parameter</summary>
       Public paramODDS_SANRENTAN() As String
       ''' <summary>UMA表示SQL文</summary>
       Public selectUMA As String
       ''' <summary>UMA登録SQL文</summary>
       Public insertUMA As String
       ''' <summary>UMA削除SQL文</summary>
       Public deleteUMA As String
       ''' <summary>UMA Parameter</summary>
       Public paramUMA() As String
       ''' <summary>KISYU表示SQL文</summary>
       Public selectKISYU As String
       ''' <summary>KISYU登録SQL文</summary>
       Public insertKISYU As String
       ''' <summary>KISYU削除SQL文</summary>
       Public deleteKISYU As String
       ''' <summary>KISYU Parameter</summary>
       Public paramKISYU() As String
       ''' <summary>KISYU_SEISEKI表示SQL文</summary>
       Public selectKISYU_SEISEKI As String
       ''' <summary>KISYU_SEISEKI登録SQL文</summary>
       Public insertKISYU_SEISEKI As String
       ''' <summary>KISYU_SEISEKI削除SQL文</summary>
       Public deleteKISYU_SEISEKI As String
       ''' <summary>KISYU_SEISEKI Parameter</summary>
       Public paramKISYU_SEISEKI() As String
       ''' <summary>CHOKYO表示SQL文</summary>
       Public selectCHOKYO As String
       ''' <summary>CHOKYO登録SQL文</summary>
       Public insertCHOKYO As String
       ''' <summary>CHOKYO削除SQL文</summary>
       Public deleteCHOKYO As String
       ''' <summary>CHOKYO Parameter</summary>
       Public paramCHOKYO() As String
       ''' <summary>CHOKYO_SEISEKI表示SQL文</summary>
       Public selectCHOKYO_SEISEKI As String
       ''' <summary>CHOKYO_SEISEKI登録SQL文</summary>
       Public insertCHOKYO_SEISEKI As String
       ''' <summary>CHOKYO_SEISEKI削除SQL文</summary>
       Public deleteCHOKYO_SEISEKI As String
       ''' <summary>CHOKYO_SEISEKI Parameter</summary>
       Public paramCHOKYO_SEISEKI() As String
       ''' <summary>SEISAN表示SQL文</summary>
       Public selectSEISAN As String
       ''' <summary>SEISAN登録SQL文</summary>
       Public insertSEISAN As String
       ''' <summary>SEISAN削除SQL文</summary>
       Public deleteSEISAN As String
       ''' <summary>SEISAN Parameter</summary>
       Public paramSEISAN() As String
       ''' <summary>BANUSI表示SQL文</summary>
       Public selectBANUSI As String
       ''' <summary>BANUSI登録SQL文</summary>
       Public insertBANUSI As String
       ''' <summary>BANUSI削除SQL文</summary>
       Public deleteBANUSI As String
       ''' <summary>BANUSI Parameter</summary>
       Public paramBANUSI() As String
       ''' <summary>HANSYOKU表示SQL文</summary>
       Public selectHANSYOKU As String
       ''' <summary>HANSYOKU登録SQL文</summary>
       Public insertHANSYOKU As String
       ''' <summary>HANSYOKU削除SQL文</summary>
       Public deleteHANSYOKU As String
       ''' <summary>HANSYOKU Parameter</summary>
       Public paramHANSYOKU() As String
       ''' <summary>SANKU表示SQL文</summary>
       Public selectSANKU As String
       ''' <summary>SANKU登録SQL文</summary>
       Public insertSANKU As String
       ''' <summary>SANKU削除SQL文</summary>
       Public deleteSANKU As String
       ''' <summary>SANKU Parameter</summary>
       Public paramSANKU() As String
       ''' <summary>RECORD表示SQL文</summary>
       Public selectRECORD As String
       ''' <summary>RECORD登録SQL文</summary>
       Public insertRECORD As String
       ''' <summary>RECORD削除SQL文</summary>
       Public deleteRECORD As String
       ''' <summary>RECORD Parameter</summary>
       Public paramRECORD() As String
       ''' <summary>HANRO表示SQL文</summary>
       Public selectHANRO As String
       ''' <summary>HANRO登録SQL文</summary>
       Public insertHANRO As String
       ''' <summary>HANRO削除SQL文</summary>
       Public deleteHANRO As String
       ''' <summary>HANRO Parameter</summary>
       Public paramHANRO() As String
       ''' <summary>BATAIJYU表示SQL文</summary>
       Public selectBATAIJYU As String
       ''' <summary>BATAIJYU登録SQL文</summary>
       Public insertBATAIJYU As String
       ''' <summary>BATAIJYU削除SQL文</summary>
       Public deleteBATAIJYU As String
       ''' <summary>BATAIJYU Parameter</summary>
       Public paramBATAIJYU() As String
       ''' <summary>TENKO_BABA表示SQL文</summary>
       Public selectTENKO_BABA As String
       ''' <summary>TENKO_BABA登録SQL文</summary>
       Public insertTENKO_BABA As String
       ''' <summary>TENKO_BABA削除SQL文</summary>
       Public deleteTENKO_BABA As String
       ''' <summary>TENKO_BABA Parameter</summary>
       Public paramTENKO_BABA() As String
       ''' <summary>TORIKESI_JYOGAI表示SQL文</summary>
       Public selectTORIKESI_JYOGAI As String
       ''' <summary>TORIKESI_JYOGAI登録SQL文</summary>
       Public insertTORIKESI_JYOGAI As String
       ''' <summary>TORIKESI_JYOGAI削除SQL文</summary>
       Public deleteTORIKESI_JYOGAI As String
       ''' <summary>TORIKESI_JYOGAI Parameter</summary>
       Public paramTORIKESI_JYOGAI() As String
       ''' <summary>KISYU_CHANGE表示SQL文</summary>
       Public selectKISYU_CHANGE As String
       ''' <summary>KISYU_CHANGE登録SQL文</summary>
       Public insertKISYU_CHANGE As String
       ''' <summary>KISYU_CHANGE削除SQL文</summary>
       Public deleteKISYU_CHANGE As String
       ''' <summary>KISYU_CHANGE Parameter</summary>
       Public paramKISYU_CHANGE() As String
       ''' <summary>HASSOU_JIKOKU_CHANGE表示SQL文</summary>
       Public selectHASSOU_JIKOKU_CHANGE As String
       ''' <summary>HASSOU_JIKOKU_CHANGE登録SQL文</summary>
       Public insertHASSOU_JIKOKU_CHANGE As String
       ''' <summary>HASSOU_JIKOKU_CHANGE削除SQL文</summary>
       Public deleteHASSOU_JIKOKU_CHANGE As String
       ''' <summary>HASSOU_JIKOKU_CHANGE Parameter</summary>
       Public paramHASSOU_JIKOKU_CHANGE() As String
       ''' <summary>COURSE_CHANGE表示SQL文</summary>
       Public selectCOURSE_CHANGE As String
       ''' <summary>COURSE_CHANGE登録SQL文</summary>
       Public insertCOURSE_CHANGE As String
       ''' <summary>COURSE_CHANGE削除SQL文</summary>
       Public deleteCOURSE_CHANGE As String
       ''' <summary>COURSE_CHANGE Parameter</summary>
       Public paramCOURSE_CHANGE() As String
       ''' <summary>MINING表示SQL文</summary>
       Public selectMINING As String
       ''' <summary>MINING登録SQL文</summary>
       Public insertMINING As String
       ''' <summary>MINING削除SQL文</summary>
       Public deleteMINING As String
       ''' <summary>MINING Parameter</summary>
       Public paramMINING() As String
       ''' <summary>SCHEDULE表示SQL文</summary>
       Public selectSCHEDULE As String
       ''' <summary>SCHEDULE登録SQL文</summary>
       Public insertSCHEDULE As String
       ''' <summary>SCHEDULE削除SQL文</summary>
       Public deleteSCHEDULE As String
       ''' <summary>SCHEDULE Parameter</summary>
       Public paramSCHEDULE() As String
       ''' <summary>JODDS_TANPUKUWAKU_HEAD表示SQL文</summary>
       Public selectJODDS_TANPUKUWAKU_HEAD As String
       ''' <summary>JODDS_TANPUKUWAKU_HEAD登録SQL文</summary>
       Public insertJODDS_TANPUKUWAKU_HEAD As String
       ''' <summary>JODDS_TANPUKUWAKU_HEAD削除SQL文</summary>
       Public deleteJODDS_TANPUKUWAKU_HEAD As String
       ''' <summary>JODDS_TANPUKUWAKU_HEAD Parameter</summary>
       Public paramJODDS_TANPUKUWAKU_HEAD() As String
       ''' <summary>JODDS_TANPUKU表示SQL文</summary>
       Public selectJODDS_TANPUKU As String
       ''' <summary>JODDS_TANPUKU登録SQL文</summary>
       Public insertJODDS_TANPUKU As String
       ''' <summary>JODDS_TANPUKU削除SQL文</summary>
       Public deleteJODDS_TANPUKU As String
       ''' <summary>JODDS_TANPUKU Parameter</summary>
       Public paramJODDS_TANPUKU() As String
       ''' <summary>JODDS_WAKU表示SQL文</summary>
       Public selectJODDS_WAKU As String
       ''' <summary>JODDS_WAKU登録SQL文</summary>
       Public insertJODDS_WAKU As String
       ''' <summary>JODDS_WAKU削除SQL文</summary>
       Public deleteJODDS_WAKU As String
       ''' <summary>JODDS_WAKU Parameter</summary>
       Public paramJODDS_WAKU() As String
       ''' <summary>JODDS_UMAREN_HEAD表示SQL文</summary>
       Public selectJODDS_UMAREN_HEAD As String
       ''' <summary>JODDS_UMAREN_HEAD登録SQL文</summary>
       Public insertJODDS_UMAREN_HEAD As String
       ''' <summary>JODDS_UMAREN_HEAD削除SQL文</summary>
       Public deleteJODDS_UMAREN_HEAD As String
       ''' <summary>JODDS_UMAREN_HEAD Parameter</summary>
       Public paramJODDS_UMAREN_HEAD() As String
       ''' <summary>JODDS_UMAREN表示SQL文</summary>
       Public selectJODDS_UMAREN As String
       ''' <summary>JODDS_UMAREN登録SQL文</summary>
       Public insertJODDS_UMAREN As String
       ''' <summary>JODDS_UMAREN削除SQL文</summary>
       Public deleteJODDS_UMAREN As String
       ''' <summary>JODDS_UMAREN Parameter</summary>
       Public paramJODDS_UMAREN() As String
       ''' <summary>SALE表示SQL文</summary>
       Public selectSALE As String
       ''' <summary>SALE登録SQL文</summary>
       Public insertSALE As String
       ''' <summary>SALE削除SQL文</summary>
       Public deleteSALE As String
       ''' <summary>SALE Parameter</summary>
       Public paramSALE() As String
       ''' <summary>BAMEIORIGIN表示SQL文</summary>
       Public selectBAMEIORIGIN As String
       ''' <summary>BAMEIORIGIN登録SQL文</summary>
       Public insertBAMEIORIGIN As String
       ''' <summary>BAMEIORIGIN削除SQL文</summary>
       Public deleteBAMEIORIGIN As String
       ''' <summary>BAMEIORIGIN Parameter</summary>
       Public paramBAMEIORIGIN() As String

#End Region
#Region "処理種別に対応するSqlCommandの取得"
       ''' <summary>
       ''' Being Private and Shared, this field holds one value for the whole class rather than one
       ''' per instance, and only code inside clsSql can change it. As an Integer, it starts at 0
       ''' until it is assigned.
       ''' </summary>
       Private Shared dbtype As Integer

#End Region

   End Class
