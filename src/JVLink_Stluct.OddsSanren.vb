' Parses fixed-width odds records from a byte buffer into structures of String fields, and
' declares the String fields of UMA. Each head structure's SetData reads the shared race fields at
' fixed offsets after start, plus a total field far into the record. Each entry structure's
' SetData reads one combination's kumi, odds and ninki at offsets relative to its own start, and
' copies seven identifying fields from the head passed as parent. A head must therefore be filled
' before any entry built from it, and the caller supplies every entry's start offset. Each value
' stays the String that MidB2S returns or the parent holds; nothing here converts or validates it.
Partial Module JVLink_Stluct
    Partial Public Structure ODDS_UMATAN
        ''' <summary>
        ''' SetData does not read the first seven fields from the buffer but copies them from the
        ''' ODDS_UMATAN_HEAD passed in, so every entry built from one head carries the same race
        ''' identity.
        ''' </summary>
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        ''' <summary>
        ''' kumi, odds and ninki are the only fields read per entry, as 4, 6 and 3 bytes, so one
        ''' entry spans 13 bytes from its start.
        ''' </summary>
        Public kumi As String
        Public odds As String
        Public ninki As String

        ''' <summary>
        ''' bBuff and parent are passed ByRef but only read here. parent must already hold its
        ''' values, because a head that has not been filled leaves the copied fields as Nothing.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As ODDS_UMATAN_HEAD)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' Offsets are relative to start, which must point at this entry and not at the record.
            ' With start = 100, kumi is the 4 bytes at 100, odds the 6 at 104 and ninki the 3 at
            ' 110, ending before 113.
            kumi = MidB2S(bBuff, start + 0, 4)
            odds = MidB2S(bBuff, start + 4, 6)
            ninki = MidB2S(bBuff, start + 10, 3)
        End Sub
    End Structure
    ''' <summary>
    ''' Holds one record's header as raw strings. Its SetData must run before any ODDS_SANREN entry
    ''' uses it as parent.
    ''' </summary>
    Public Structure ODDS_SANREN_HEAD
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
        Public sanrenFlag As String
        Public totalHyosuSanren As String
        ''' <summary>
        ''' Header fields are read back to back from start with widths 2+1+8+4+4+2+2+2+2+8+2+2+1,
        ''' which is 40 bytes, so sanrenFlag is the last byte before start + 40.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2)
            dataKubun = MidB2S(bBuff, start + 2, 1)
            makeDate = MidB2S(bBuff, start + 3, 8)
            year = MidB2S(bBuff, start + 11, 4)
            monthDay = MidB2S(bBuff, start + 15, 4)
            jyoCD = MidB2S(bBuff, start + 19, 2)
            kaiji = MidB2S(bBuff, start + 21, 2)
            nichiji = MidB2S(bBuff, start + 23, 2)
            raceNum = MidB2S(bBuff, start + 25, 2)
            happyoTime = MidB2S(bBuff, start + 27, 8)
            torokuTosu = MidB2S(bBuff, start + 35, 2)
            syussoTosu = MidB2S(bBuff, start + 37, 2)
            sanrenFlag = MidB2S(bBuff, start + 39, 1)
            ' The total jumps to start + 12280, and the 12240 bytes from start + 40 up to it are
            ' not read here. That span is exactly 816 times the 15-byte width ODDS_SANREN.SetData
            ' reads, so changing either width or this offset breaks that fit.
            totalHyosuSanren = MidB2S(bBuff, start + 12280, 11)
        End Sub
    End Structure
    ''' <summary>
    ''' One combination entry. Only kumi, odds and ninki come from the buffer; the rest mirror the
    ''' head.
    ''' </summary>
    Public Structure ODDS_SANREN
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public kumi As String
        Public odds As String
        Public ninki As String
        ''' <summary>
        ''' Copies only the seven race-identifying fields from parent. The head's recordSpec,
        ''' dataKubun, happyoTime, torokuTosu, syussoTosu, sanrenFlag and totalHyosuSanren are not
        ''' carried into entries, so code that needs them must keep the head.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As ODDS_SANREN_HEAD)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' Here kumi is 6 bytes, where the ODDS_UMATAN entry reads 4. With start = 70, kumi is
            ' the 6 bytes at 70, odds the 6 at 76 and ninki the 3 at 82, which is 15 bytes per
            ' entry.
            kumi = MidB2S(bBuff, start + 0, 6)
            odds = MidB2S(bBuff, start + 6, 6)
            ninki = MidB2S(bBuff, start + 12, 3)
        End Sub

    End Structure
    '3連単オッズ 
    Public Structure ODDS_SANRENTAN_HEAD
        ''' <summary>
        ''' Same fields and header offsets as ODDS_SANREN_HEAD. Only the flag and total names
        ''' differ, and so does the total's position.
        ''' </summary>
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
        Public sanrentanFlag As String
        Public totalHyosuSanrentan As String

        ''' <summary>
        ''' The first 40 bytes are read at exactly the offsets ODDS_SANREN_HEAD.SetData uses, so the
        ''' two header layouts match field for field up to the flag.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2)
            dataKubun = MidB2S(bBuff, start + 2, 1)
            makeDate = MidB2S(bBuff, start + 3, 8)
            year = MidB2S(bBuff, start + 11, 4)
            monthDay = MidB2S(bBuff, start + 15, 4)
            jyoCD = MidB2S(bBuff, start + 19, 2)
            kaiji = MidB2S(bBuff, start + 21, 2)
            nichiji = MidB2S(bBuff, start + 23, 2)
            raceNum = MidB2S(bBuff, start + 25, 2)
            happyoTime = MidB2S(bBuff, start + 27, 8)
            torokuTosu = MidB2S(bBuff, start + 35, 2)
            syussoTosu = MidB2S(bBuff, start + 37, 2)
            sanrentanFlag = MidB2S(bBuff, start + 39, 1)
            ' The total sits at start + 83272. The 83232 bytes skipped after the 40-byte header
            ' equal 4896 entries at the 17-byte width ODDS_SANRENTAN.SetData reads, which ties
            ' this offset to those widths.
            totalHyosuSanrentan = MidB2S(bBuff, start + 83272, 11)
        End Sub
    End Structure
    ''' <summary>
    ''' One combination entry whose identity fields come from an ODDS_SANRENTAN_HEAD. Its layout is
    ''' wider than ODDS_SANREN's.
    ''' </summary>
    Public Structure ODDS_SANRENTAN
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public kumi As String
        Public odds As String
        Public ninki As String

        ''' <summary>
        ''' As in the other entry types, parent is only read and must already be filled. Passing a
        ''' head of the wrong record leaves entries with that record's race identity.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As ODDS_SANRENTAN_HEAD)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' kumi keeps the 6-byte width, but odds is 7 bytes and ninki 4, so ninki starts at
            ' start + 13 rather than + 12 and an entry is 17 bytes. With start = 200, odds covers
            ' 206 to 212 and ninki 213 to 216.
            kumi = MidB2S(bBuff, start + 0, 6)
            odds = MidB2S(bBuff, start + 6, 7)
            ninki = MidB2S(bBuff, start + 13, 4)
        End Sub
    End Structure

    Partial Public Structure UMA
        ''' <summary>
        ''' Dim inside a Structure declares a public field, so these members are as reachable as the
        ''' Public ones above. All are Strings that stay Nothing until assigned.
        ''' </summary>
        Dim recordSpec As String
        Dim dataKubun As String
        Dim makeDate As String
        Dim kettoNum As String
        Dim delKubun As String
        Dim regDate As String
        Dim delDate As String
        Dim birthDate As String
        Dim bamei As String
        Dim bameiKana As String
        Dim bameiEng As String
        Dim zaikyuFlag As String
        Dim reserved As String
        Dim umaKigoCD As String
        Dim sexCD As String
        Dim hinsyuCD As String
        Dim keiroCD As String
        ''' <summary>
        ''' ketto3InfoHansyokuNum and ketto3InfoBamei come as fourteen numbered pairs, 1 through 14,
        ''' where each number joins one HansyokuNum to one Bamei.
        ''' </summary>
        Dim ketto3InfoHansyokuNum1 As String
        Dim ketto3InfoBamei1 As String
        Dim ketto3InfoHansyokuNum2 As String
        Dim ketto3InfoBamei2 As String
        Dim ketto3InfoHansyokuNum3 As String
        Dim ketto3InfoBamei3 As String
        Dim ketto3InfoHansyokuNum4 As String
        Dim ketto3InfoBamei4 As String
        Dim ketto3InfoHansyokuNum5 As String
        Dim ketto3InfoBamei5 As String
        Dim ketto3InfoHansyokuNum6 As String
        Dim ketto3InfoBamei6 As String
        Dim ketto3InfoHansyokuNum7 As String
        Dim ketto3InfoBamei7 As String
        Dim ketto3InfoHansyokuNum8 As String
        Dim ketto3InfoBamei8 As String
        Dim ketto3InfoHansyokuNum9 As String
        Dim ketto3InfoBamei9 As String
        Dim ketto3InfoHansyokuNum10 As String
        Dim ketto3InfoBamei10 As String
        Dim ketto3InfoHansyokuNum11 As String
        Dim ketto3InfoBamei11 As String
        Dim ketto3InfoHansyokuNum12 As String
        Dim ketto3InfoBamei12 As String
        Dim ketto3InfoHansyokuNum13 As String
        Dim ketto3InfoBamei13 As String
        Dim ketto3InfoHansyokuNum14 As String
        Dim ketto3InfoBamei14 As String
        Dim tozaiCD As String
        Dim chokyosiCode As String
        Dim chokyosiRyakusyo As String
        Dim syotai As String
        Dim breederCode As String
        Dim breederName As String
        Dim sanchiName As String
        Dim banusiCode As String
        Dim banusiName As String
        Dim ruikeiHonsyoHeiti As String
        Dim ruikeiHonsyoSyogai As String
        Dim ruikeiFukaHeichi As String
        Dim ruikeiFukaSyogai As String
        Dim ruikeiSyutokuHeichi As String
        Dim ruikeiSyutokuSyogai As String
        ''' <summary>
        ''' From here the Chakukaisu fields come in groups of six, numbered 1 to 6: sogo, chuo, ba1
        ''' to ba7, jyotai1 to jyotai12 and kyori1 to kyori6. That is 27 groups and 162 fields, each
        ''' held as text rather than as a number.
        ''' </summary>
        Dim sogoChakukaisu1 As String
        Dim sogoChakukaisu2 As String
        Dim sogoChakukaisu3 As String
        Dim sogoChakukaisu4 As String
        Dim sogoChakukaisu5 As String
        Dim sogoChakukaisu6 As String
        Dim chuoChakukaisu1 As String
        Dim chuoChakukaisu2 As String
        Dim chuoChakukaisu3 As String
        Dim chuoChakukaisu4 As String
        Dim chuoChakukaisu5 As String
        Dim chuoChakukaisu6 As String
        Dim ba1Chakukaisu1 As String
        Dim ba1Chakukaisu2 As String
        Dim ba1Chakukaisu3 As String
        Dim ba1Chakukaisu4 As String
        Dim ba1Chakukaisu5 As String
        Dim ba1Chakukaisu6 As String
        Dim ba2Chakukaisu1 As String
        Dim ba2Chakukaisu2 As String
        Dim ba2Chakukaisu3 As String
        Dim ba2Chakukaisu4 As String
        Dim ba2Chakukaisu5 As String
        Dim ba2Chakukaisu6 As String
        Dim ba3Chakukaisu1 As String
        Dim ba3Chakukaisu2 As String
        Dim ba3Chakukaisu3 As String
        Dim ba3Chakukaisu4 As String
        Dim ba3Chakukaisu5 As String
        Dim ba3Chakukaisu6 As String
        Dim ba4Chakukaisu1 As String
        Dim ba4Chakukaisu2 As String
        Dim ba4Chakukaisu3 As String
        Dim ba4Chakukaisu4 As String
        Dim ba4Chakukaisu5 As String
        Dim ba4Chakukaisu6 As String
        Dim ba5Chakukaisu1 As String
        Dim ba5Chakukaisu2 As String
        Dim ba5Chakukaisu3 As String
        Dim ba5Chakukaisu4 As String
        Dim ba5Chakukaisu5 As String
        Dim ba5Chakukaisu6 As String
        Dim ba6Chakukaisu1 As String
        Dim ba6Chakukaisu2 As String
        Dim ba6Chakukaisu3 As String
        Dim ba6Chakukaisu4 As String
        Dim ba6Chakukaisu5 As String
        Dim ba6Chakukaisu6 As String
        Dim ba7Chakukaisu1 As String
        Dim ba7Chakukaisu2 As String
        Dim ba7Chakukaisu3 As String
        Dim ba7Chakukaisu4 As String
        Dim ba7Chakukaisu5 As String
        Dim ba7Chakukaisu6 As String
        Dim jyotai1Chakukaisu1 As String
        Dim jyotai1Chakukaisu2 As String
        Dim jyotai1Chakukaisu3 As String
        Dim jyotai1Chakukaisu4 As String
        Dim jyotai1Chakukaisu5 As String
        Dim jyotai1Chakukaisu6 As String
        Dim jyotai2Chakukaisu1 As String
        Dim jyotai2Chakukaisu2 As String
        Dim jyotai2Chakukaisu3 As String
        Dim jyotai2Chakukaisu4 As String
        Dim jyotai2Chakukaisu5 As String
        Dim jyotai2Chakukaisu6 As String
        Dim jyotai3Chakukaisu1 As String
        Dim jyotai3Chakukaisu2 As String
        Dim jyotai3Chakukaisu3 As String
        Dim jyotai3Chakukaisu4 As String
        Dim jyotai3Chakukaisu5 As String
        Dim jyotai3Chakukaisu6 As String
        Dim jyotai4Chakukaisu1 As String
        Dim jyotai4Chakukaisu2 As String
        Dim jyotai4Chakukaisu3 As String
        Dim jyotai4Chakukaisu4 As String
        Dim jyotai4Chakukaisu5 As String
        Dim jyotai4Chakukaisu6 As String
        Dim jyotai5Chakukaisu1 As String
        Dim jyotai5Chakukaisu2 As String
        Dim jyotai5Chakukaisu3 As String
        Dim jyotai5Chakukaisu4 As String
        Dim jyotai5Chakukaisu5 As String
        Dim jyotai5Chakukaisu6 As String
        Dim jyotai6Chakukaisu1 As String
        Dim jyotai6Chakukaisu2 As String
        Dim jyotai6Chakukaisu3 As String
        Dim jyotai6Chakukaisu4 As String
        Dim jyotai6Chakukaisu5 As String
        Dim jyotai6Chakukaisu6 As String
        Dim jyotai7Chakukaisu1 As String
        Dim jyotai7Chakukaisu2 As String
        Dim jyotai7Chakukaisu3 As String
        Dim jyotai7Chakukaisu4 As String
        Dim jyotai7Chakukaisu5 As String
        Dim jyotai7Chakukaisu6 As String
        Dim jyotai8Chakukaisu1 As String
        Dim jyotai8Chakukaisu2 As String
        Dim jyotai8Chakukaisu3 As String
        Dim jyotai8Chakukaisu4 As String
        Dim jyotai8Chakukaisu5 As String
        Dim jyotai8Chakukaisu6 As String
        Dim jyotai9Chakukaisu1 As String
        Dim jyotai9Chakukaisu2 As String
        Dim jyotai9Chakukaisu3 As String
        Dim jyotai9Chakukaisu4 As String
        Dim jyotai9Chakukaisu5 As String
        Dim jyotai9Chakukaisu6 As String
        Dim jyotai10Chakukaisu1 As String
        Dim jyotai10Chakukaisu2 As String
        Dim jyotai10Chakukaisu3 As String
        Dim jyotai10Chakukaisu4 As String
        Dim jyotai10Chakukaisu5 As String
        Dim jyotai10Chakukaisu6 As String
        Dim jyotai11Chakukaisu1 As String
        Dim jyotai11Chakukaisu2 As String
        Dim jyotai11Chakukaisu3 As String
        Dim jyotai11Chakukaisu4 As String
        Dim jyotai11Chakukaisu5 As String
        Dim jyotai11Chakukaisu6 As String
        Dim jyotai12Chakukaisu1 As String
        Dim jyotai12Chakukaisu2 As String
        Dim jyotai12Chakukaisu3 As String
        Dim jyotai12Chakukaisu4 As String
        Dim jyotai12Chakukaisu5 As String
        Dim jyotai12Chakukaisu6 As String
        Dim kyori1Chakukaisu1 As String
        Dim kyori1Chakukaisu2 As String
        Dim kyori1Chakukaisu3 As String
        Dim kyori1Chakukaisu4 As String
        Dim kyori1Chakukaisu5 As String
        Dim kyori1Chakukaisu6 As String
        Dim kyori2Chakukaisu1 As String
        Dim kyori2Chakukaisu2 As String
        Dim kyori2Chakukaisu3 As String
        Dim kyori2Chakukaisu4 As String
        Dim kyori2Chakukaisu5 As String
        Dim kyori2Chakukaisu6 As String
        Dim kyori3Chakukaisu1 As String
        Dim kyori3Chakukaisu2 As String
        Dim kyori3Chakukaisu3 As String
        Dim kyori3Chakukaisu4 As String
        Dim kyori3Chakukaisu5 As String
        Dim kyori3Chakukaisu6 As String
        Dim kyori4Chakukaisu1 As String
        Dim kyori4Chakukaisu2 As String
        Dim kyori4Chakukaisu3 As String
        Dim kyori4Chakukaisu4 As String
        Dim kyori4Chakukaisu5 As String
        Dim kyori4Chakukaisu6 As String
        Dim kyori5Chakukaisu1 As String
        Dim kyori5Chakukaisu2 As String
        Dim kyori5Chakukaisu3 As String
        Dim kyori5Chakukaisu4 As String
        Dim kyori5Chakukaisu5 As String
        Dim kyori5Chakukaisu6 As String
        Dim kyori6Chakukaisu1 As String
        Dim kyori6Chakukaisu2 As String
        Dim kyori6Chakukaisu3 As String
        Dim kyori6Chakukaisu4 As String
        Dim kyori6Chakukaisu5 As String
        Dim kyori6Chakukaisu6 As String
        ''' <summary>
        ''' Four kyakusitu fields, numbered 1 to 4, then raceCount. Like every other member, they
        ''' are Strings, so any arithmetic on them needs an explicit conversion.
        ''' </summary>
        Dim kyakusitu1 As String
        Dim kyakusitu2 As String
        Dim kyakusitu3 As String
        Dim kyakusitu4 As String
        Dim raceCount As String

    End Structure

End Module
