Imports System.Linq

''' <summary>
''' Each test builds one JV-Data record (spaces, a few values at their documented offsets, CR LF,
''' Shift_JIS), runs it through its JV_* structure and checks that every value lands in its field,
''' including a later child entry, the race key copied into it and a header total.
''' </summary>
Public Class JVDataStructureTests

    ' Head of every race record: recordSpec 0, dataKubun 2, makeDate 3, year 11, monthDay 15,
    ' jyoCD 19, kaiji 21, nichiji 23, raceNum 25.
    Private Shared ReadOnly RaceKey As (Integer, String)() = {
        (0, "XX"), (2, "2"), (3, "20240601"), (11, "2024"), (15, "0602"), (19, "05"), (21, "03"), (23, "04"), (25, "11")}

    ''' <summary>
    ''' length is the full record size with its CR LF, and two less is passed on, so 28955 asks
    ''' TestDb.Record for 28953 bytes.
    ''' </summary>
    Private Shared Function Rec(length As Integer, ParamArray fields() As (Offset As Integer, Text As String)) As Byte()
        ' The pairs are flattened into the alternating offset, text list that TestDb.Record takes.
        Return TestDb.Record(length - 2, fields.SelectMany(Function(f) New Object() {f.Offset, f.Text}).ToArray())
    End Function

    Private Shared Function RaceRec(length As Integer, ParamArray fields() As (Integer, String)) As Byte()
        ' RaceKey is prepended, so each race test lists only the fields that follow it.
        Return Rec(length, RaceKey.Concat(fields).ToArray())
    End Function

    ' The race key of RaceKey, as a child copies it from its head (late bound: the entries are
    ' of many structure types). A head also carries recordSpec and dataKubun.
    Private Shared Sub KeyIs(c As Object)
        ' Members are read late bound, so a field missing from a structure fails at run time
        ' rather than at compile time.
        Assert.Equal({"20240601", "2024", "0602", "05", "03", "04", "11"},
                     {c.makeDate, c.year, c.monthDay, c.jyoCD, c.kaiji, c.nichiji, c.raceNum})
    End Sub

    Private Shared Sub HeadIs(h As Object)
        ' XX and 2 come from RaceKey offsets 0 and 2.
        Assert.Equal({"XX", "2"}, {h.recordSpec, h.dataKubun})
        KeyIs(h)
    End Sub

    <Fact>
    Public Sub H1_EachVoteBlockIsReadFromItsOwnBytes()
        ' 4 horses. Pair slots (1,2)=0, (2,3)=17; exacta (2,1)=17; trio (1,2,4)=1.
        Dim jv As New JVLink_Stluct.JV_H1
        ' Win and bracket entries are 15 bytes apart. Pair entries are 18 bytes, so slot 17 sits
        ' at 1463 + 17 * 18 = 1769. Trio entries are 20 bytes, which puts them at 12479 and 12499.
        ' The 11-byte totals put hyoTotal14 at 28799 + 13 * 11 = 28942.
        jv.SetData(RaceRec(28955,
            (27, "04"), (29, "04"), (31, "1111111"), (38, "3"), (66, "1"), (82, "1"),
            (83, "01" & "00000001111" & "03"), (98, "02" & "00000002222" & "01"),        ' 単勝 horses 1, 2
            (518, "02" & "00000000777" & "02"),                                        ' 複勝 horse 2 (98 + 420)
            (923, "11" & "00000000011" & "09"), (938, "12" & "00000000012" & "08"),      ' 枠連 slots 0, 1
            (1463, "0102" & "00000000101" & "001"), (1769, "0203" & "00000000123" & "002"), ' 馬連 slots 0, 17
            (4523, "0203" & "00000000456" & "007"),                                    ' ワイド slot 17 (1769 + 2754)
            (6971, "0102" & "00000000201" & "001"), (7277, "0201" & "00000000202" & "002"), ' 馬単 slots 0, 17
            (12479, "010203" & "00000000301" & "001"), (12499, "010204" & "00000000302" & "002"), ' 3連複 0, 1
            (28799, "00000099999"), (28942, "00000000014")))

        Dim p = jv.parentInfo
        HeadIs(p)
        Assert.Equal({"04", "04", "1", "1", "3", "1", "1", "00000099999", "00000000014"},
                     {p.torokuTosu, p.syussoTosu, p.hatubaiFlag1, p.hatubaiFlag7, p.fukuChakuBaraiKey,
                      p.henkanUma28, p.henkanDoWaku8, p.hyoTotal1, p.hyoTotal14})

        ' Only filled entries are expected, two per array, so childInfo3(1) is slot 17 and not
        ' slot 1.
        Assert.Equal({2, 2, 2, 2, 2}, {jv.childInfo1.Length, jv.childInfo2.Length, jv.childInfo3.Length,
                                       jv.childInfo4.Length, jv.childInfo5.Length})
        ' Horse 2's win entry at 98 is merged with its place entry 420 bytes later, at 518.
        Dim t = jv.childInfo1(1)
        KeyIs(t)
        Assert.Equal({"02", "00000002222", "01", "00000000777", "02"},
                     {t.umaban, t.tanHyo, t.tanNinki, t.fukuHyo, t.fukuNinki})
        Dim w = jv.childInfo2(1)
        KeyIs(w)
        Assert.Equal({"12", "00000000012", "08"}, {w.kumi, w.hyo, w.ninki})
        Dim uw = jv.childInfo3(1)
        KeyIs(uw)
        ' Quinella slot 17 at 1769 and wide slot 17 at 4523 make one entry with both sets of
        ' votes.
        Assert.Equal({"0203", "00000000123", "002", "00000000456", "007"},
                     {uw.kumi, uw.umarenHyo, uw.umarenNinki, uw.wideHyo, uw.wideNinki})
        Dim ut = jv.childInfo4(1)
        KeyIs(ut)
        Assert.Equal({"0201", "00000000202", "002"}, {ut.kumi, ut.hyo, ut.ninki})
        Dim s = jv.childInfo5(1)
        KeyIs(s)
        Assert.Equal({"010204", "00000000302", "002"}, {s.kumi, s.hyo, s.ninki})
    End Sub

    <Fact>
    Public Sub H6_TrifectaEntriesAndTotals()
        ' 3 horses: (1,2,3) is slot 0, (1,3,2) slot 16 at 50 + 16 * 21.
        Dim jv As New JVLink_Stluct.JV_H6
        ' Trifecta entries are 21 bytes (6 + 11 + 4), so slot 16 is at 50 + 336 = 386. The two
        ' totals are 11 bytes apart.
        jv.SetData(RaceRec(102890,
            (27, "03"), (29, "03"), (31, "1"), (32, "1"), (49, "1"),
            (50, "010203" & "00000000011" & "0001"), (386, "010302" & "00000000022" & "0002"),
            (102866, "00000012345"), (102877, "00000000067")))

        Dim p = jv.parentInfo
        HeadIs(p)
        ' The one-byte henkanUma flags run from 32, so henkanUma18 is at 32 + 17 = 49.
        Assert.Equal({"03", "1", "1", "1", "00000012345", "00000000067"},
                     {p.torokuTosu, p.hatubaiFlag1, p.henkanUma1, p.henkanUma18, p.hyoTotal1, p.hyoTotal2})
        ' Only the two filled slots appear, so childInfo(1) is slot 16.
        Assert.Equal(2, jv.childInfo.Length)
        Dim c = jv.childInfo(1)
        KeyIs(c)
        Assert.Equal({"010302", "00000000022", "0002"}, {c.kumi, c.hyo, c.ninki})
    End Sub

    <Fact>
    Public Sub O1_WinPlaceAndBracketOdds()
        ' Win 43 + 8 * i, place 267 + 12 * i, bracket 603 + 9 * i, totals from 927.
        Dim jv As New JVLink_Stluct.JV_O1
        ' The three characters 717 at 39 set tansyoFlag, fukusyoFlag and wakurenFlag. Horse 2's
        ' place entry is at 267 + 12 = 279, and the second bracket entry is at 603 + 9 = 612.
        jv.SetData(RaceRec(962,
            (27, "06021530"), (35, "03"), (37, "03"), (39, "717"), (42, "3"),
            (43, "01" & "0123" & "02"), (51, "02" & "0035" & "01"), (279, "02" & "0012" & "0020" & "01"),
            (603, "11" & "00101" & "03"), (612, "12" & "00123" & "05"),
            (927, "00000001000"), (938, "00000002000"), (949, "00000003000")))

        Dim p = jv.parentInfo
        HeadIs(p)
        Assert.Equal({"06021530", "03", "7", "1", "7", "3", "00000001000", "00000002000", "00000003000"},
                     {p.happyoTime, p.syussoTosu, p.tansyoFlag, p.fukusyoFlag, p.wakurenFlag, p.fukuChakuBaraiKey,
                      p.totalHyosuTansyo, p.totalHyosuFukusyo, p.totalHyosuWakuren})
        Dim t = jv.childInfo1(1)
        KeyIs(t)
        ' The win entry at 51 and the place entry at 279 become one child, with two four-byte
        ' place odds.
        Assert.Equal({"02", "0035", "01", "0012", "0020", "01"},
                     {t.umaban, t.tanOdds, t.tanNinki, t.fukuOddsLow, t.fukuOddsHigh, t.fukuNinki})
        Dim w = jv.childInfo2(1)
        KeyIs(w)
        Assert.Equal({"12", "00123", "05"}, {w.kumi, w.odds, w.ninki})
    End Sub

    <Fact>
    Public Sub O2_O3_O4_PairOddsAndTotals()
        ' 3 horses: the unordered pair (2,3) and the ordered pair (2,1) are both slot 17.
        Dim o2 As New JVLink_Stluct.JV_O2
        ' O2 entries are 13 bytes (4 + 6 + 3), so slot 17 is at 40 + 17 * 13 = 261.
        o2.SetData(RaceRec(2042, (27, "06021530"), (35, "03"), (39, "7"),
            (40, "0102" & "000123" & "002"), (261, "0203" & "000045" & "001"), (2029, "00000004000")))
        Dim h2 = o2.parentInfo, c2 = o2.childInfo(1)
        HeadIs(h2)
        KeyIs(c2)
        Assert.Equal({"06021530", "03", "7", "00000004000"}, {h2.happyoTime, h2.torokuTosu, h2.umarenFlag, h2.totalHyosuUmaren})
        Assert.Equal({"0203", "000045", "001"}, {c2.kumi, c2.odds, c2.ninki})

        Dim o3 As New JVLink_Stluct.JV_O3
        ' O3 entries are 17 bytes (4 + 5 + 5 + 3), so slot 17 is at 40 + 17 * 17 = 329.
        o3.SetData(RaceRec(2654, (27, "06021530"), (35, "03"), (37, "03"), (39, "7"),
            (40, "0102" & "00101" & "00150" & "002"), (329, "0203" & "00123" & "00456" & "003"), (2641, "00000005000")))
        Dim h3 = o3.parentInfo, c3 = o3.childInfo(1)
        HeadIs(h3)
        KeyIs(c3)
        Assert.Equal({"06021530", "03", "7", "00000005000"}, {h3.happyoTime, h3.syussoTosu, h3.wideFlag, h3.totalHyosuWide})
        Assert.Equal({"0203", "00123", "00456", "003"}, {c3.kumi, c3.oddsLow, c3.oddsHigh, c3.ninki})

        Dim o4 As New JVLink_Stluct.JV_O4
        ' O4 shares the 13-byte layout, so the ordered pair (2,1) is also at 261.
        o4.SetData(RaceRec(4031, (27, "06021530"), (35, "03"), (37, "02"), (39, "7"),
            (40, "0102" & "000123" & "002"), (261, "0201" & "000456" & "004"), (4018, "00000006000")))
        Dim h4 = o4.parentInfo, c4 = o4.childInfo(1)
        HeadIs(h4)
        KeyIs(c4)
        Assert.Equal({"06021530", "03", "02", "7", "00000006000"},
                     {h4.happyoTime, h4.torokuTosu, h4.syussoTosu, h4.umatanFlag, h4.totalHyosuUmatan})
        Assert.Equal({"0201", "000456", "004"}, {c4.kumi, c4.odds, c4.ninki})
    End Sub

    <Fact>
    Public Sub KS_JockeyAndItsResultsBlocks()
        ' A 1015-byte head, then three 1052-byte blocks at 1015, 2067 and 3119.
        Dim jv As New JVLink_Stluct.JV_KS
        ' The second block begins at 2067 with setYear 2023 and a 10-byte honSyokinHeichi.
        ' kyori6Chakukaisu6, 1046 bytes in, fills the block's last six bytes: 2067 + 1046 + 6 =
        ' 3119.
        jv.SetData(Rec(4173, (0, "KS"), (3, "20240601"), (11, "01234"), (16, "0"), (41, "騎手太郎"), (75, "RSV"),
            (109, "ｷｼｭﾀﾛｳ"), (227, "1"), (251, "05678"), (256, "調教師"), (264, "2001030105010101"), (331, "2002"),
            (979, "最後の馬"), (1015, "2024"), (2067, "2023" & "0000012345"), (2067 + 1046, "000042"), (3119, "2022")))

        Dim p = jv.parentInfo
        Assert.Equal({"KS", "20240601", "01234", "0", "騎手太郎", "RSV", "ｷｼｭﾀﾛｳ", "1", "05678", "調教師",
                      "2001030105010101", "2002", "最後の馬"},
                     {p.recordSpec, p.makeDate, p.kisyuCode, p.delKubun, p.kisyuName, p.reserved, p.kisyuNameKana, p.sexCD,
                      p.chokyosiCode, p.chokyosiRyakusyo, p.hatuKiJyo1Hatukijyoid, p.hatuKiJyo2Hatukijyoid, p.saikinJyusyo3Bamei})
        Dim c = jv.childInfo(1)
        ' The child copies makeDate and kisyuCode from the head. num is 2 for index 1, so blocks
        ' count from 1.
        Assert.Equal({"20240601", "01234", "2", "2023", "0000012345", "000042"},
                     {c.makeDate, c.kisyuCode, c.num, c.setYear, c.honSyokinHeichi, c.kyori6Chakukaisu6})
        ' Blocks 1 and 3 carry only setYear, which shows that each block is read from its own
        ' offset.
        Assert.Equal({"2024", "2022"}, {jv.childInfo(0).setYear, jv.childInfo(2).setYear})
    End Sub

    <Fact>
    Public Sub BR_BN_BreederAndOwnerMasters()
        Dim br As New JVLink_Stluct.JV_BR
        ' r_ChakuKaisu6 at 529 is the last field of the body: 529 + 6 = 535 = 537 - 2.
        br.SetData(Rec(537, (0, "BR"), (3, "20240601"), (11, "123456"), (17, "株式会社牧場"), (87, "牧場"),
            (395, "北海道"), (415, "2024" & "0000001000"), (475, "1990"), (529, "000077")))
        Dim s = br.parentInfo
        Assert.Equal({"BR", "20240601", "123456", "株式会社牧場", "牧場", "北海道", "2024", "0000001000", "1990", "000077"},
                     {s.recordSpec, s.makeDate, s.breederCode, s.breederName_Co, s.breederName, s.address,
                      s.h_SetYear, s.h_HonSyokinTotal, s.r_SetYear, s.r_ChakuKaisu6})

        Dim bn As New JVLink_Stluct.JV_BN
        ' Here r_ChakuKaisu6 at 469 ends at 475, the body of a 477-byte record.
        bn.SetData(Rec(477, (0, "BN"), (3, "20240601"), (11, "654321"), (81, "馬主"), (195, "OWNER"),
            (295, "赤、白襷"), (355, "2024"), (379, "000001"), (469, "000099")))
        Dim o = bn.parentInfo
        Assert.Equal({"BN", "20240601", "654321", "馬主", "OWNER", "赤、白襷", "2024", "000001", "000099"},
                     {o.recordSpec, o.makeDate, o.banusiCode, o.banusiName, o.banusiNameEng, o.fukusyoku,
                      o.h_SetYear, o.h_ChakuKaisu1, o.r_ChakuKaisu6})
    End Sub

    <Fact>
    Public Sub HN_SK_BreedingAndOffspringMasters()
        Dim hn As New JVLink_Stluct.JV_HN
        ' hansyokuMNum fills the last eight bytes: 235 + 8 = 243.
        hn.SetData(Rec(245, (0, "HN"), (3, "20240601"), (11, "11112222"), (19, "RESERVED"), (27, "2019101234"),
            (38, "繁殖牝馬"), (194, "2019"), (200, "03"), (207, "日高"), (227, "33334444"), (235, "55556666")))
        Dim h = hn.parentInfo
        Assert.Equal({"HN", "20240601", "11112222", "RESERVED", "2019101234", "繁殖牝馬", "2019", "03", "日高",
                      "33334444", "55556666"},
                     {h.recordSpec, h.makeDate, h.hansyokuNum, h.reserved, h.kettoNum, h.bamei, h.birthYear, h.keiroCD,
                      h.sanchiName, h.hansyokuFNum, h.hansyokuMNum})

        Dim sk As New JVLink_Stluct.JV_SK
        ' mMMNum fills the last eight bytes: 168 + 8 = 176.
        sk.SetData(Rec(178, (0, "SK"), (3, "20240601"), (11, "2021105678"), (21, "20210401"), (38, "123456"),
            (44, "浦河"), (64, "10000001"), (72, "10000002"), (168, "10000014")))
        Dim k = sk.parentInfo
        Assert.Equal({"SK", "20240601", "2021105678", "20210401", "123456", "浦河", "10000001", "10000002", "10000014"},
                     {k.recordSpec, k.makeDate, k.kettoNum, k.birthDate, k.breederCode, k.sanchiName, k.fNum, k.mNum, k.mMMNum})
    End Sub

    <Fact>
    Public Sub RC_HC_CourseRecordAndSlopeTraining()
        Dim rc As New JVLink_Stluct.JV_RC
        ' kettoNum1 at 109 and kettoNum2 at 239 are 130 bytes apart, so the third holder starts at
        ' 369 and its jockey name sits 96 bytes in, at 465.
        rc.SetData(Rec(501, (0, "RC"), (3, "20240601"), (11, "1"), (12, "2024"), (16, "0602"), (26, "11"),
            (28, "0123"), (32, "記録の競走"), (93, "1110"), (97, "2400"), (101, "1"), (102, "2201"),
            (109, "2019100001"), (239, "2019100002"), (465, "騎手三")))
        Dim r = rc.parentInfo
        Assert.Equal({"RC", "20240601", "1", "2024", "0602", "11", "0123", "記録の競走", "1110", "2400", "1", "2201",
                      "2019100001", "2019100002", "騎手三"},
                     {r.recordSpec, r.makeDate, r.recInfoKubun, r.year, r.monthDay, r.raceNum, r.tokuNum, r.hondai,
                      r.syubetuCD_TrackCD, r.kyori, r.recKubun, r.recTime, r.recUmaKettoNum1, r.recUmaKettoNum2, r.recUmaKisyuName3})

        Dim hc As New JVLink_Stluct.JV_HC
        ' lapTime1 at 55 ends the body: 55 + 3 = 58.
        hc.SetData(Rec(60, (0, "HC"), (3, "20240601"), (11, "0"), (12, "20240530"), (20, "0615"), (24, "2021100003"),
            (34, "0532"), (38, "136"), (55, "125")))
        Dim c = hc.parentInfo
        Assert.Equal({"HC", "20240601", "0", "20240530", "0615", "2021100003", "0532", "136", "125"},
                     {c.recordSpec, c.makeDate, c.tresenKubun, c.chokyoDate, c.chokyoTime, c.kettoNum, c.haronTime4, c.lapTime4,
                      c.lapTime1})
    End Sub

End Class
