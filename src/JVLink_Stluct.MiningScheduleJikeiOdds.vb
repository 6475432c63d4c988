' Copies fixed-width byte records into string fields. Each SetData slices bBuff with MidB2S at a
' zero-based offset and a byte length, so the 1-based positions a–b in the trailing comments are
' read at start + a − 1 for b − a + 1 bytes. The two odds header structures must be filled first,
' because the per-entry odds structures copy their race keys and announcement time from the header
' passed as parent rather than reading them from the buffer. KUBUN_HEAD and KUBUN_HEAD_JIKEI take
' no start and read from index 0. Every field stays a string; nothing here converts or validates
' values.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module JVLink_Stluct
    Partial Structure MINING
        ''' <summary>
        ''' Reads a 31-byte header followed by 18 identical 15-byte blocks, each a 2-byte horse
        ''' number, a 5-byte time and two 4-byte error values. Block N begins at start + 31 + (N −
        ''' 1) × 15; for example N = 18 gives 31 + 255 = 286. The buffer must hold the whole record
        ''' from start onward.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            ' Offsets are relative to start, so the record may sit anywhere in bBuff rather than
            ' only at index 0.
            recordSpec = MidB2S(bBuff, start + 0, 2) '1 - 2 レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) '3 - 3 データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) '4 - 11 データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '12 - 15 開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '16 - 19 開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '20 - 21 競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '22 - 23 開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '24 - 25 開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 25, 2) '26 - 27 競走番号
            ' Only a 4-byte time follows the race number here, unlike the 8-byte announcement time
            ' in the odds headers, so the first block starts at offset 31 rather than 35.
            makeHM = MidB2S(bBuff, start + 27, 4) '28 - 31 データ作成時分
            ' Blocks 1 through 18 repeat with a 15-byte stride (2 + 5 + 4 + 4). Changing any width
            ' shifts every later offset in this method.
            umaban1 = MidB2S(bBuff, start + 31, 2) '32 - 33 馬番
            dMTime1 = MidB2S(bBuff, start + 33, 5) '34 - 38 対ＩＤＭ基準タイム
            dMGosaP1 = MidB2S(bBuff, start + 38, 4) '39 - 42 ＩＤＭ +誤差
            dMGosaM1 = MidB2S(bBuff, start + 42, 4) '43 - 46 ＩＤＭ −誤差
            umaban2 = MidB2S(bBuff, start + 46, 2) '47 - 48 馬番
            dMTime2 = MidB2S(bBuff, start + 48, 5) '49 - 53 対ＩＤＭ基準タイム
            dMGosaP2 = MidB2S(bBuff, start + 53, 4) '54 - 57 ＩＤＭ +誤差
            dMGosaM2 = MidB2S(bBuff, start + 57, 4) '58 - 61 ＩＤＭ −誤差
            umaban3 = MidB2S(bBuff, start + 61, 2) '62 - 63 馬番
            dMTime3 = MidB2S(bBuff, start + 63, 5) '64 - 68 対ＩＤＭ基準タイム
            dMGosaP3 = MidB2S(bBuff, start + 68, 4) '69 - 72 ＩＤＭ +誤差
            dMGosaM3 = MidB2S(bBuff, start + 72, 4) '73 - 76 ＩＤＭ −誤差
            umaban4 = MidB2S(bBuff, start + 76, 2) '77 - 78 馬番
            dMTime4 = MidB2S(bBuff, start + 78, 5) '79 - 83 対ＩＤＭ基準タイム
            dMGosaP4 = MidB2S(bBuff, start + 83, 4) '84 - 87 ＩＤＭ +誤差
            dMGosaM4 = MidB2S(bBuff, start + 87, 4) '88 - 91 ＩＤＭ −誤差
            umaban5 = MidB2S(bBuff, start + 91, 2) '92 - 93 馬番
            dMTime5 = MidB2S(bBuff, start + 93, 5) '94 - 98 対ＩＤＭ基準タイム
            dMGosaP5 = MidB2S(bBuff, start + 98, 4) '99 - 102 ＩＤＭ +誤差
            dMGosaM5 = MidB2S(bBuff, start + 102, 4) '103 - 106 ＩＤＭ −誤差
            umaban6 = MidB2S(bBuff, start + 106, 2) '107 - 108 馬番
            dMTime6 = MidB2S(bBuff, start + 108, 5) '109 - 113 対ＩＤＭ基準タイム
            dMGosaP6 = MidB2S(bBuff, start + 113, 4) '114 - 117 ＩＤＭ +誤差
            dMGosaM6 = MidB2S(bBuff, start + 117, 4) '118 - 121 ＩＤＭ −誤差
            umaban7 = MidB2S(bBuff, start + 121, 2) '122 - 123 馬番
            dMTime7 = MidB2S(bBuff, start + 123, 5) '124 - 128 対ＩＤＭ基準タイム
            dMGosaP7 = MidB2S(bBuff, start + 128, 4) '129 - 132 ＩＤＭ +誤差
            dMGosaM7 = MidB2S(bBuff, start + 132, 4) '133 - 136 ＩＤＭ −誤差
            umaban8 = MidB2S(bBuff, start + 136, 2) '137 - 138 馬番
            dMTime8 = MidB2S(bBuff, start + 138, 5) '139 - 143 対ＩＤＭ基準タイム
            dMGosaP8 = MidB2S(bBuff, start + 143, 4) '144 - 147 ＩＤＭ +誤差
            dMGosaM8 = MidB2S(bBuff, start + 147, 4) '148 - 151 ＩＤＭ −誤差
            umaban9 = MidB2S(bBuff, start + 151, 2) '152 - 153 馬番
            dMTime9 = MidB2S(bBuff, start + 153, 5) '154 - 158 対ＩＤＭ基準タイム
            dMGosaP9 = MidB2S(bBuff, start + 158, 4) '159 - 162 ＩＤＭ +誤差
            dMGosaM9 = MidB2S(bBuff, start + 162, 4) '163 - 166 ＩＤＭ −誤差
            umaban10 = MidB2S(bBuff, start + 166, 2) '167 - 168 馬番
            dMTime10 = MidB2S(bBuff, start + 168, 5) '169 - 173 対ＩＤＭ基準タイム
            dMGosaP10 = MidB2S(bBuff, start + 173, 4) '174 - 177 ＩＤＭ +誤差
            dMGosaM10 = MidB2S(bBuff, start + 177, 4) '178 - 181 ＩＤＭ −誤差
            umaban11 = MidB2S(bBuff, start + 181, 2) '182 - 183 馬番
            dMTime11 = MidB2S(bBuff, start + 183, 5) '184 - 188 対ＩＤＭ基準タイム
            dMGosaP11 = MidB2S(bBuff, start + 188, 4) '189 - 192 ＩＤＭ +誤差
            dMGosaM11 = MidB2S(bBuff, start + 192, 4) '193 - 196 ＩＤＭ −誤差
            umaban12 = MidB2S(bBuff, start + 196, 2) '197 - 198 馬番
            dMTime12 = MidB2S(bBuff, start + 198, 5) '199 - 203 対ＩＤＭ基準タイム
            dMGosaP12 = MidB2S(bBuff, start + 203, 4) '204 - 207 ＩＤＭ +誤差
            dMGosaM12 = MidB2S(bBuff, start + 207, 4) '208 - 211 ＩＤＭ −誤差
            umaban13 = MidB2S(bBuff, start + 211, 2) '212 - 213 馬番
            dMTime13 = MidB2S(bBuff, start + 213, 5) '214 - 218 対ＩＤＭ基準タイム
            dMGosaP13 = MidB2S(bBuff, start + 218, 4) '219 - 222 ＩＤＭ +誤差
            dMGosaM13 = MidB2S(bBuff, start + 222, 4) '223 - 226 ＩＤＭ −誤差
            umaban14 = MidB2S(bBuff, start + 226, 2) '227 - 228 馬番
            dMTime14 = MidB2S(bBuff, start + 228, 5) '229 - 233 対ＩＤＭ基準タイム
            dMGosaP14 = MidB2S(bBuff, start + 233, 4) '234 - 237 ＩＤＭ +誤差
            dMGosaM14 = MidB2S(bBuff, start + 237, 4) '238 - 241 ＩＤＭ −誤差
            umaban15 = MidB2S(bBuff, start + 241, 2) '242 - 243 馬番
            dMTime15 = MidB2S(bBuff, start + 243, 5) '244 - 248 対ＩＤＭ基準タイム
            dMGosaP15 = MidB2S(bBuff, start + 248, 4) '249 - 252 ＩＤＭ +誤差
            dMGosaM15 = MidB2S(bBuff, start + 252, 4) '253 - 256 ＩＤＭ −誤差
            umaban16 = MidB2S(bBuff, start + 256, 2) '257 - 258 馬番
            dMTime16 = MidB2S(bBuff, start + 258, 5) '259 - 263 対ＩＤＭ基準タイム
            dMGosaP16 = MidB2S(bBuff, start + 263, 4) '264 - 267 ＩＤＭ +誤差
            dMGosaM16 = MidB2S(bBuff, start + 267, 4) '268 - 271 ＩＤＭ −誤差
            umaban17 = MidB2S(bBuff, start + 271, 2) '272 - 273 馬番
            dMTime17 = MidB2S(bBuff, start + 273, 5) '274 - 278 対ＩＤＭ基準タイム
            dMGosaP17 = MidB2S(bBuff, start + 278, 4) '279 - 282 ＩＤＭ +誤差
            dMGosaM17 = MidB2S(bBuff, start + 282, 4) '283 - 286 ＩＤＭ −誤差
            ' The last block ends at start + 301.
            umaban18 = MidB2S(bBuff, start + 286, 2) '287 - 288 馬番
            dMTime18 = MidB2S(bBuff, start + 288, 5) '289 - 293 対ＩＤＭ基準タイム
            dMGosaP18 = MidB2S(bBuff, start + 293, 4) '294 - 297 ＩＤＭ +誤差
            dMGosaM18 = MidB2S(bBuff, start + 297, 4) '298 - 301 ＩＤＭ −誤差
        End Sub
    End Structure
    ''' <summary>
    ''' Holds one schedule record: a 26-byte header of meeting keys plus three repeated groups of
    ''' race-name and race-condition fields, numbered 1 to 3 in the field names.
    ''' </summary>
    Structure SCHEDULE
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public youbiCD As String
        Public jyusyo1TokuNum As String
        Public jyusyo1Hondai As String
        Public jyusyo1Ryakusyo10 As String
        Public jyusyo1Ryakusyo6 As String
        Public jyusyo1Ryakusyo3 As String
        Public jyusyo1Nkai As String
        Public jyusyo1GradeCD As String
        Public jyusyo1SyubetuCD As String
        Public jyusyo1KigoCD As String
        Public jyusyo1JyuryoCD As String
        Public jyusyo1Kyori As String
        Public jyusyo1TrackCD As String
        Public jyusyo2TokuNum As String
        Public jyusyo2Hondai As String
        Public jyusyo2Ryakusyo10 As String
        Public jyusyo2Ryakusyo6 As String
        Public jyusyo2Ryakusyo3 As String
        Public jyusyo2Nkai As String
        Public jyusyo2GradeCD As String
        Public jyusyo2SyubetuCD As String
        Public jyusyo2KigoCD As String
        Public jyusyo2JyuryoCD As String
        Public jyusyo2Kyori As String
        Public jyusyo2TrackCD As String
        Public jyusyo3TokuNum As String
        Public jyusyo3Hondai As String
        Public jyusyo3Ryakusyo10 As String
        Public jyusyo3Ryakusyo6 As String
        Public jyusyo3Ryakusyo3 As String
        Public jyusyo3Nkai As String
        Public jyusyo3GradeCD As String
        Public jyusyo3SyubetuCD As String
        Public jyusyo3KigoCD As String
        Public jyusyo3JyuryoCD As String
        Public jyusyo3Kyori As String
        Public jyusyo3TrackCD As String
        ''' <summary>
        ''' Each of the three groups is 118 bytes (4+60+20+12+6+3+1+2+3+1+4+2), so group k starts at
        ''' start + 26 + (k − 1) × 118, giving 26, 144 and 262, and the record ends at start + 380.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) '1 - 2 レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) '3 - 3 データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) '4 - 11 データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '12 - 15 開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '16 - 19 開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '20 - 21 競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '22 - 23 開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '24 - 25 開催日目[N日目]
            ' The one-byte weekday code sits where other headers put the race number, so the first
            ' group begins at offset 26, not 27.
            youbiCD = MidB2S(bBuff, start + 25, 1) '26 - 26 曜日CD
            jyusyo1TokuNum = MidB2S(bBuff, start + 26, 4) '27 - 30 特別競走番号
            ' The widths 60, 20, 12 and 6 are byte counts passed to MidB2S, not character counts.
            jyusyo1Hondai = MidB2S(bBuff, start + 30, 60) '31 - 90 競走名本題
            jyusyo1Ryakusyo10 = MidB2S(bBuff, start + 90, 20) '91 - 110 競走名略称10
            jyusyo1Ryakusyo6 = MidB2S(bBuff, start + 110, 12) '111 - 122 競走名略称6
            jyusyo1Ryakusyo3 = MidB2S(bBuff, start + 122, 6) '123 - 128 競走名略称3
            jyusyo1Nkai = MidB2S(bBuff, start + 128, 3) '129 - 131 重賞回次[第N回]
            jyusyo1GradeCD = MidB2S(bBuff, start + 131, 1) '132 - 132 グレードコード
            jyusyo1SyubetuCD = MidB2S(bBuff, start + 132, 2) '133 - 134 競走種別コード
            jyusyo1KigoCD = MidB2S(bBuff, start + 134, 3) '135 - 137 競走記号コード
            jyusyo1JyuryoCD = MidB2S(bBuff, start + 137, 1) '138 - 138 重量種別コード
            jyusyo1Kyori = MidB2S(bBuff, start + 138, 4) '139 - 142 距離
            jyusyo1TrackCD = MidB2S(bBuff, start + 142, 2) '143 - 144 トラックコード
            jyusyo2TokuNum = MidB2S(bBuff, start + 144, 4) '145 - 148 特別競走番号
            jyusyo2Hondai = MidB2S(bBuff, start + 148, 60) '149 - 208 競走名本題
            jyusyo2Ryakusyo10 = MidB2S(bBuff, start + 208, 20) '209 - 228 競走名略称10
            jyusyo2Ryakusyo6 = MidB2S(bBuff, start + 228, 12) '229 - 240 競走名略称6
            jyusyo2Ryakusyo3 = MidB2S(bBuff, start + 240, 6) '241 - 246 競走名略称3
            jyusyo2Nkai = MidB2S(bBuff, start + 246, 3) '247 - 249 重賞回次[第N回]
            jyusyo2GradeCD = MidB2S(bBuff, start + 249, 1) '250 - 250 グレードコード
            jyusyo2SyubetuCD = MidB2S(bBuff, start + 250, 2) '251 - 252 競走種別コード
            jyusyo2KigoCD = MidB2S(bBuff, start + 252, 3) '253 - 255 競走記号コード
            jyusyo2JyuryoCD = MidB2S(bBuff, start + 255, 1) '256 - 256 重量種別コード
            jyusyo2Kyori = MidB2S(bBuff, start + 256, 4) '257 - 260 距離
            jyusyo2TrackCD = MidB2S(bBuff, start + 260, 2) '261 - 262 トラックコード
            jyusyo3TokuNum = MidB2S(bBuff, start + 262, 4) '263 - 266 特別競走番号
            jyusyo3Hondai = MidB2S(bBuff, start + 266, 60) '267 - 326 競走名本題
            jyusyo3Ryakusyo10 = MidB2S(bBuff, start + 326, 20) '327 - 346 競走名略称10
            jyusyo3Ryakusyo6 = MidB2S(bBuff, start + 346, 12) '347 - 358 競走名略称6
            jyusyo3Ryakusyo3 = MidB2S(bBuff, start + 358, 6) '359 - 364 競走名略称3
            jyusyo3Nkai = MidB2S(bBuff, start + 364, 3) '365 - 367 重賞回次[第N回]
            jyusyo3GradeCD = MidB2S(bBuff, start + 367, 1) '368 - 368 グレードコード
            jyusyo3SyubetuCD = MidB2S(bBuff, start + 368, 2) '369 - 370 競走種別コード
            jyusyo3KigoCD = MidB2S(bBuff, start + 370, 3) '371 - 373 競走記号コード
            jyusyo3JyuryoCD = MidB2S(bBuff, start + 373, 1) '374 - 374 重量種別コード
            jyusyo3Kyori = MidB2S(bBuff, start + 374, 4) '375 - 378 距離
            jyusyo3TrackCD = MidB2S(bBuff, start + 378, 2) '379 - 380 トラックコード
        End Sub
    End Structure
    ''' <summary>
    ''' Header for the combined win, place and bracket odds record. JODDS_TANPUKU and JODDS_WAKU
    ''' take it as parent and copy its keys, so it must be filled before them.
    ''' </summary>
    Structure JODDS_TANPUKUWAKU_HEAD
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public happyoTime As String
        Public torokuTosu As String
        Public syussoTosu As String
        Public tansyoFlag As String
        Public fukusyoFlag As String
        Public wakurenFlag As String
        Public fukuChakuBaraiKey As String
        Public totalHyosuTansyo As String
        Public totalHyosuFukusyo As String
        Public totalHyosuWakuren As String
        ''' <summary>
        ''' Reads the fixed header through offset 42, then jumps to the three sale totals at 927,
        ''' 938 and 949. The entry tables between them are skipped here and read by the per-entry
        ''' structures.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) '1 - 2 レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) '3 - 3 データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) '4 - 11 データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '12 - 15 開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '16 - 19 開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '20 - 21 競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '22 - 23 開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '24 - 25 開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 25, 2) '26 - 27 競走番号
            happyoTime = MidB2S(bBuff, start + 27, 8) '28 - 35 発表月日時分
            torokuTosu = MidB2S(bBuff, start + 35, 2) '36 - 37 登録頭数
            syussoTosu = MidB2S(bBuff, start + 37, 2) '38 - 39 出走頭数
            tansyoFlag = MidB2S(bBuff, start + 39, 1) '40 - 40 単勝フラグ
            fukusyoFlag = MidB2S(bBuff, start + 40, 1) '41 - 41 複勝フラグ
            wakurenFlag = MidB2S(bBuff, start + 41, 1) '42 - 42 枠連フラグ
            fukuChakuBaraiKey = MidB2S(bBuff, start + 42, 1) '43 - 43 複勝‐着払キー
            ' The offset of the totals is fixed from start and does not depend on syussoTosu or
            ' torokuTosu, so the entry area has the same size however many horses run.
            totalHyosuTansyo = MidB2S(bBuff, start + 927, 11) '928 - 938 単勝発売票数計
            totalHyosuFukusyo = MidB2S(bBuff, start + 938, 11) '939 - 949 複勝発売票数計
            totalHyosuWakuren = MidB2S(bBuff, start + 949, 11) '950 - 960 枠連発売票数計
        End Sub
    End Structure
    ''' <summary>
    ''' One horse's win and place odds, plus the race keys copied from its header.
    ''' </summary>
    Structure JODDS_TANPUKU
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public happyoTime As String
        Public umaban As String
        Public tanOdds As String
        Public tanNinki As String
        Public fukuOddsLow As String
        Public fukuOddsHigh As String
        Public fukuNinki As String
        ''' <summary>
        ''' start points at the horse's 8-byte win entry, and num selects its place entry at 226 +
        ''' num × 4 bytes past start. If the caller advances start by 8 per horse, the place entry
        ''' advances by 8 + 4 = 12 bytes, which matches its 2+4+4+2 layout. For example, num = 0
        ''' with start = 43 reads the place fields at 269, 273 and 277; num = 1 with start = 51
        ''' reads them at 281, 285 and 289.
        ''' </summary>
        Public Sub SetData( _
            ByRef bBuff() As Byte, _
            ByVal start As Integer, _
            ByRef parent As JODDS_TANPUKUWAKU_HEAD, _
            ByVal num As Integer)
            ' The race keys come from parent, not bBuff, so a parent whose SetData was never
            ' called leaves them Nothing.
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            happyoTime = parent.happyoTime
            ' umaban is taken only from the win entry, and the place entry's own horse number is
            ' never read, so start and num must index the same horse.
            umaban = MidB2S(bBuff, start + 0, 2) '44 - 45 馬番
            tanOdds = MidB2S(bBuff, start + 2, 4) '46 - 49 単勝[倍]
            tanNinki = MidB2S(bBuff, start + 6, 2) '50 - 51 単勝人気順
            fukuOddsLow = MidB2S(bBuff, start + 226 + (num * 4), 4) '47 - 50 複勝オッズ下[倍]
            fukuOddsHigh = MidB2S(bBuff, start + 230 + (num * 4), 4) '51 - 54 複勝オッズ上[倍]
            fukuNinki = MidB2S(bBuff, start + 234 + (num * 4), 2) '55 - 56 複勝人気順
        End Sub
    End Structure
    ''' <summary>
    ''' One bracket-combination odds entry from the same record, keyed by the same header.
    ''' </summary>
    Structure JODDS_WAKU
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public happyoTime As String
        Public kumi As String
        Public odds As String
        Public ninki As String
        ''' <summary>
        ''' Reads a 9-byte entry at start: a 2-byte combination, 5-byte odds and 2-byte popularity.
        ''' The caller picks start for each entry; unlike JODDS_TANPUKU, no num offset is added.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As JODDS_TANPUKUWAKU_HEAD)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            happyoTime = parent.happyoTime
            kumi = MidB2S(bBuff, start + 0, 2) '12 - 13 組み合わせ
            odds = MidB2S(bBuff, start + 2, 5) '14 - 18 オッズ
            ninki = MidB2S(bBuff, start + 7, 2) '19 - 20 人気順
        End Sub
    End Structure
    ''' <summary>
    ''' Header for the quinella odds record, whose keys JODDS_UMAREN copies.
    ''' </summary>
    Structure JODDS_UMAREN_HEAD
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public happyoTime As String
        Public torokuTosu As String
        Public syussoTosu As String
        Public umarenFlag As String
        Public totalHyosuUmaren As String
        ''' <summary>
        ''' Reads the fixed header through offset 39 and the sale total at 2029. The 1989 bytes in
        ''' between hold a whole number of 13-byte JODDS_UMAREN entries: 40 + 153 × 13 = 2029.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) '1 - 2 レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) '3 - 3 データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) '4 - 11 データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '12 - 15 開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '16 - 19 開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '20 - 21 競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '22 - 23 開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '24 - 25 開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 25, 2) '26 - 27 競走番号
            happyoTime = MidB2S(bBuff, start + 27, 8) '28 - 35 発表月日時分
            torokuTosu = MidB2S(bBuff, start + 35, 2) '36 - 37 登録頭数
            syussoTosu = MidB2S(bBuff, start + 37, 2) '38 - 39 出走頭数
            ' Only one flag follows the horse counts, unlike three flags and a key in the combined
            ' header, so the entry table starts at 40 instead of 43.
            umarenFlag = MidB2S(bBuff, start + 39, 1) '40 - 40 馬連フラグ
            totalHyosuUmaren = MidB2S(bBuff, start + 2029, 11) '2030 - 2040 馬連発売票数計
        End Sub
    End Structure
    ''' <summary>
    ''' One quinella combination entry, carrying the race keys of its header.
    ''' </summary>
    Structure JODDS_UMAREN
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public happyoTime As String
        Public kumi As String
        Public odds As String
        Public ninki As String
        ''' <summary>
        ''' Reads a 13-byte entry: a 4-byte combination, 6-byte odds and 3-byte popularity, each
        ''' wider than the 2, 5 and 2 bytes in JODDS_WAKU.
        ''' </summary>
        Public Sub SetData( _
            ByRef bBuff() As Byte, _
            ByVal start As Integer, _
            ByRef parent As JODDS_UMAREN_HEAD)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            happyoTime = parent.happyoTime
            kumi = MidB2S(bBuff, start + 0, 4) '12 - 15 組み合わせ
            odds = MidB2S(bBuff, start + 4, 6) '16 - 21 オッズ
            ninki = MidB2S(bBuff, start + 10, 3) '22 - 24 人気順
        End Sub
    End Structure
    ''' <summary>
    ''' Holds one 194-byte auction record: the horse's registration number, the parents' breeding
    ''' numbers, the auction venue and name, the sale period and the price.
    ''' </summary>
    Structure SALE
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public kettoNum As String
        Public hansyokuFNum As String
        Public hansyokuMNum As String
        Public birthYear As String
        Public saleCode As String
        Public saleHostName As String
        Public saleName As String
        Public fromDate As String
        Public toDate As String
        Public barei As String
        Public price As String
        ''' <summary>
        ''' Fields are contiguous with no gaps, each offset being the previous offset plus its
        ''' width, so a width change shifts every field after it.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) '1 - 2 レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) '3 - 3 データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) '4 - 11 データ作成年月日
            kettoNum = MidB2S(bBuff, start + 11, 10) '12 - 21 血統登録番号
            hansyokuFNum = MidB2S(bBuff, start + 21, 8) '22 - 29 父馬繁殖登録番号
            hansyokuMNum = MidB2S(bBuff, start + 29, 8) '30 - 37 母馬繁殖登録番号
            birthYear = MidB2S(bBuff, start + 37, 4) '38 - 41 生年
            saleCode = MidB2S(bBuff, start + 41, 6) '42 - 47 セリ場コード
            saleHostName = MidB2S(bBuff, start + 47, 40) '48 - 87 セリ場名
            saleName = MidB2S(bBuff, start + 87, 80) '88 - 167 セリ名
            fromDate = MidB2S(bBuff, start + 167, 8) '168 - 175 開催期間(自)
            toDate = MidB2S(bBuff, start + 175, 8) '176 - 183 開催期間(至)
            barei = MidB2S(bBuff, start + 183, 1) '184 - 184 セリ馬齢
            ' price is kept as a 10-byte string; turning it into a number is left to whoever reads
            ' the structure.
            price = MidB2S(bBuff, start + 184, 10) '185 - 194 価格（売買金額）
        End Sub
    End Structure
    ''' <summary>
    ''' Holds a 121-byte record pairing a registration number with a 36-byte name and a 64-byte
    ''' origin text.
    ''' </summary>
    Structure BAMEIORIGIN
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public kettoNum As String
        Public bamei As String
        Public origin As String
        ''' <summary>
        ''' Reads the common 11-byte prefix, then the two text fields back to back at 21 and 57.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) '1 - 2 レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) '3 - 3 データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) '4 - 11 データ作成年月日
            kettoNum = MidB2S(bBuff, start + 11, 10) '12 - 21 血統登録番号
            bamei = MidB2S(bBuff, start + 21, 36) '22 - 57 馬名
            origin = MidB2S(bBuff, start + 57, 64) '58 - 121 馬名の意味由来
        End Sub
    End Structure
    ''' <summary>
    ''' Reads the shared key fields from the start of a raw record, leaving out its record type.
    ''' </summary>
    Structure KUBUN_HEAD
        Public dataKubun As String
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        ''' <summary>
        ''' Takes no start, so every offset is fixed from index 0 and the record must begin at the
        ''' first byte of bBuff. The 2-byte record type at offsets 0–1 is skipped, so any record
        ''' whose first 27 bytes follow the common layout can fill this structure.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte)
            dataKubun = MidB2S(bBuff, 2, 1) '3 - 3 データ区分
            makeDate = MidB2S(bBuff, 3, 8) '4 - 11 データ作成年月日
            year = MidB2S(bBuff, 11, 4) '12 - 15 開催年
            monthDay = MidB2S(bBuff, 15, 4) '16 - 19 開催月日
            jyoCD = MidB2S(bBuff, 19, 2) '20 - 21 競馬場コード
            kaiji = MidB2S(bBuff, 21, 2) '22 - 23 開催回[第N回]
            nichiji = MidB2S(bBuff, 23, 2) '24 - 25 開催日目[N日目]
            raceNum = MidB2S(bBuff, 25, 2) '26 - 27 競走番号
        End Sub
    End Structure
    ''' <summary>
    ''' Same keys as KUBUN_HEAD, plus the 8-byte announcement time at offset 27 for records that
    ''' carry one.
    ''' </summary>
    Structure KUBUN_HEAD_JIKEI
        Public dataKubun As String
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public happyoTime As String
        Public Sub SetData(ByRef bBuff() As Byte)
            dataKubun = MidB2S(bBuff, 2, 1) '3 - 3 データ区分
            makeDate = MidB2S(bBuff, 3, 8) '4 - 11 データ作成年月日
            year = MidB2S(bBuff, 11, 4) '12 - 15 開催年
            monthDay = MidB2S(bBuff, 15, 4) '16 - 19 開催月日
            jyoCD = MidB2S(bBuff, 19, 2) '20 - 21 競馬場コード
            kaiji = MidB2S(bBuff, 21, 2) '22 - 23 開催回[第N回]
            nichiji = MidB2S(bBuff, 23, 2) '24 - 25 開催日目[N日目]
            raceNum = MidB2S(bBuff, 25, 2) '26 - 27 競走番号
            ' On a record without an announcement time at offset 27, such as MINING, where that
            ' spot holds a 4-byte time followed by a horse number, this field simply receives
            ' those bytes.
            happyoTime = MidB2S(bBuff, 27, 8) '28 - 35 発表年月日時分
        End Sub
    End Structure
    ''' <summary>
    ''' Holds two identifier strings and has no SetData of its own, so both stay Nothing until code
    ''' assigns them directly.
    ''' </summary>
    Structure THISWEEK
        Public raceId As String
        Public kaisaiId As String
    End Structure
End Module
