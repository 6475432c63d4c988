Partial Module JVLink_Stluct

#Region "票数 H1"
    Partial Public Structure HYOSU
        ''' <summary>
        ''' Reads the head of an H1 record (28955 bytes): the race key, the sale flags, the refund
        ''' marks and, at the end, the fourteen totals (11 bytes each from 28799). The vote blocks
        ''' in between are read by HYOSU_TANPUKU to HYOSU_SANREN.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            ' Every offset is added to start, so the record may begin anywhere in bBuff. Only the
            ' head bytes 0-82 and the totals are read here; the vote blocks between them are left
            ' to the row types.
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            ' makeDate and the race key from year to raceNum are the seven values each HYOSU row
            ' type copies from this parent. For that reason this SetData must run on a record
            ' before the row types' SetData for the same record.
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 25, 2) '競走番号
            ' The two head counts are two bytes each. The block sizes below stay fixed whatever
            ' they hold: 28 horses, 36 brackets, 153 pairs, 306 ordered pairs and 816 trios. Each
            ' block therefore occupies its full width even for a small field.
            torokuTosu = MidB2S(bBuff, start + 27, 2) '登録頭数
            syussoTosu = MidB2S(bBuff, start + 29, 2) '出走頭数
            ' The seven sale flags follow the order of the vote blocks after the head (win, place,
            ' bracket, quinella, wide, exacta, trio), and hyoTotal1 to hyoTotal7 follow the same
            ' order.
            hatubaiFlag1 = MidB2S(bBuff, start + 31, 1) '発売フラグ 単勝
            hatubaiFlag2 = MidB2S(bBuff, start + 32, 1) '発売フラグ 複勝
            hatubaiFlag3 = MidB2S(bBuff, start + 33, 1) '発売フラグ 枠連
            hatubaiFlag4 = MidB2S(bBuff, start + 34, 1) '発売フラグ 馬連
            hatubaiFlag5 = MidB2S(bBuff, start + 35, 1) '発売フラグ ワイド
            hatubaiFlag6 = MidB2S(bBuff, start + 36, 1) '発売フラグ 馬単
            hatubaiFlag7 = MidB2S(bBuff, start + 37, 1) '発売フラグ 3連複
            fukuChakuBaraiKey = MidB2S(bBuff, start + 38, 1) '複勝着払キー
            ' 返還馬番 1-28 (39-66), 返還枠番 1-8 (67-74), 返還同枠 1-8 (75-82): 1 byte each
            henkanUma1 = MidB2S(bBuff, start + 39, 1)
            ' Horse N's mark sits at 38 + N. For example, horse 2 is at 40 and horse 28 at 66, the
            ' byte just before henkanWaku1.
            henkanUma2 = MidB2S(bBuff, start + 40, 1)
            henkanUma3 = MidB2S(bBuff, start + 41, 1)
            henkanUma4 = MidB2S(bBuff, start + 42, 1)
            henkanUma5 = MidB2S(bBuff, start + 43, 1)
            henkanUma6 = MidB2S(bBuff, start + 44, 1)
            henkanUma7 = MidB2S(bBuff, start + 45, 1)
            henkanUma8 = MidB2S(bBuff, start + 46, 1)
            henkanUma9 = MidB2S(bBuff, start + 47, 1)
            henkanUma10 = MidB2S(bBuff, start + 48, 1)
            henkanUma11 = MidB2S(bBuff, start + 49, 1)
            henkanUma12 = MidB2S(bBuff, start + 50, 1)
            henkanUma13 = MidB2S(bBuff, start + 51, 1)
            henkanUma14 = MidB2S(bBuff, start + 52, 1)
            henkanUma15 = MidB2S(bBuff, start + 53, 1)
            henkanUma16 = MidB2S(bBuff, start + 54, 1)
            henkanUma17 = MidB2S(bBuff, start + 55, 1)
            henkanUma18 = MidB2S(bBuff, start + 56, 1)
            henkanUma19 = MidB2S(bBuff, start + 57, 1)
            henkanUma20 = MidB2S(bBuff, start + 58, 1)
            henkanUma21 = MidB2S(bBuff, start + 59, 1)
            henkanUma22 = MidB2S(bBuff, start + 60, 1)
            henkanUma23 = MidB2S(bBuff, start + 61, 1)
            henkanUma24 = MidB2S(bBuff, start + 62, 1)
            henkanUma25 = MidB2S(bBuff, start + 63, 1)
            henkanUma26 = MidB2S(bBuff, start + 64, 1)
            henkanUma27 = MidB2S(bBuff, start + 65, 1)
            henkanUma28 = MidB2S(bBuff, start + 66, 1)
            ' Bracket N's mark sits at 66 + N, so bracket 1 is at 67 and bracket 8 at 74.
            henkanWaku1 = MidB2S(bBuff, start + 67, 1)
            henkanWaku2 = MidB2S(bBuff, start + 68, 1)
            henkanWaku3 = MidB2S(bBuff, start + 69, 1)
            henkanWaku4 = MidB2S(bBuff, start + 70, 1)
            henkanWaku5 = MidB2S(bBuff, start + 71, 1)
            henkanWaku6 = MidB2S(bBuff, start + 72, 1)
            henkanWaku7 = MidB2S(bBuff, start + 73, 1)
            henkanWaku8 = MidB2S(bBuff, start + 74, 1)
            ' Same-bracket mark N sits at 74 + N, from 75 for 1 to 82 for 8. Byte 83, right after
            ' it, begins the win block that HYOSU_TANPUKU reads.
            henkanDoWaku1 = MidB2S(bBuff, start + 75, 1)
            henkanDoWaku2 = MidB2S(bBuff, start + 76, 1)
            henkanDoWaku3 = MidB2S(bBuff, start + 77, 1)
            henkanDoWaku4 = MidB2S(bBuff, start + 78, 1)
            henkanDoWaku5 = MidB2S(bBuff, start + 79, 1)
            henkanDoWaku6 = MidB2S(bBuff, start + 80, 1)
            henkanDoWaku7 = MidB2S(bBuff, start + 81, 1)
            henkanDoWaku8 = MidB2S(bBuff, start + 82, 1)
            ' 票数合計: 1-7 are the sold totals, 8-14 the refunded totals, after the 3連複 block
            ' (12479 + 816 * 20 = 28799).
            hyoTotal1 = MidB2S(bBuff, start + 28799, 11)
            ' Total n starts at 28799 + 11 * (n - 1). For example, hyoTotal2 is at 28810,
            ' hyoTotal8 at 28876 and hyoTotal14 at 28942.
            hyoTotal2 = MidB2S(bBuff, start + 28810, 11)
            hyoTotal3 = MidB2S(bBuff, start + 28821, 11)
            hyoTotal4 = MidB2S(bBuff, start + 28832, 11)
            hyoTotal5 = MidB2S(bBuff, start + 28843, 11)
            hyoTotal6 = MidB2S(bBuff, start + 28854, 11)
            hyoTotal7 = MidB2S(bBuff, start + 28865, 11)
            hyoTotal8 = MidB2S(bBuff, start + 28876, 11)
            hyoTotal9 = MidB2S(bBuff, start + 28887, 11)
            hyoTotal10 = MidB2S(bBuff, start + 28898, 11)
            hyoTotal11 = MidB2S(bBuff, start + 28909, 11)
            hyoTotal12 = MidB2S(bBuff, start + 28920, 11)
            hyoTotal13 = MidB2S(bBuff, start + 28931, 11)
            ' hyoTotal14 spans 28942-28952, so the last two bytes of the 28955-byte record, 28953
            ' and 28954, are not read.
            hyoTotal14 = MidB2S(bBuff, start + 28942, 11)
        End Sub
    End Structure

    '単勝・複勝票数 (one horse: its win entry and, 420 bytes further, its place entry)
    Public Structure HYOSU_TANPUKU
        ''' <summary>
        ''' These seven fields hold the race key copied from the parent HYOSU, so every horse row
        ''' carries the race it belongs to without going back to the head.
        ''' </summary>
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public umaban As String
        Public tanHyo As String
        Public tanNinki As String
        Public fukuHyo As String
        Public fukuNinki As String
        ''' <summary>
        ''' start points at a 15-byte win entry (83 + 15 * i). The place block (503) is 28 * 15 =
        ''' 420 bytes after the win block, so the same horse's place entry is at start + 420.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As HYOSU)
            ' parent is passed ByRef but only read. Its key fields must already be filled by
            ' HYOSU.SetData on the same buffer, or these copies stay Nothing.
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' Worked case for i = 2: start = 83 + 30 = 113, so umaban is 113-114, tanHyo 115-125
            ' and tanNinki 126-127. The same horse's place entry begins at 113 + 420 = 533.
            umaban = MidB2S(bBuff, start + 0, 2) '馬番
            tanHyo = MidB2S(bBuff, start + 2, 11) '単勝票数
            tanNinki = MidB2S(bBuff, start + 13, 2) '単勝人気
            ' 422 is the 420-byte distance to the place entry plus 2 to skip that entry's own
            ' horse number. umaban is therefore taken from the win entry alone, and the win and
            ' place blocks must list horses in the same order.
            fukuHyo = MidB2S(bBuff, start + 422, 11) '複勝票数
            ' 433 = 420 + 13, which is the place popularity after the 11-digit count. A place
            ' entry has the same 2 + 11 + 2 = 15-byte shape as a win entry.
            fukuNinki = MidB2S(bBuff, start + 433, 2) '複勝人気
        End Sub
    End Structure

    '枠連票数
    Public Structure HYOSU_WAKU
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public kumi As String
        Public hyo As String
        Public ninki As String
        ''' <summary>
        ''' start points at a 15-byte bracket entry (923 + 15 * i).
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As HYOSU)
            ' This copies the same race key as HYOSU_TANPUKU, and again needs a parent already
            ' filled from this record.
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' A bracket entry is 2 + 11 + 2 = 15 bytes, and the 36 entries fill 923 to 1462. The
            ' last one (i = 35) starts at 923 + 525 = 1448 and ends just before the quinella block
            ' at 1463.
            kumi = MidB2S(bBuff, start + 0, 2) '組番
            hyo = MidB2S(bBuff, start + 2, 11) '票数
            ninki = MidB2S(bBuff, start + 13, 2) '人気
        End Sub
    End Structure

    '馬連・ワイド票数 (one pair: its quinella entry and, 2754 bytes further, its wide entry)
    Public Structure HYOSU_UMARENWIDE
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public kumi As String
        Public umarenHyo As String
        Public umarenNinki As String
        Public wideHyo As String
        Public wideNinki As String
        ''' <summary>
        ''' start points at an 18-byte quinella entry (1463 + 18 * i). The wide block (4217) is
        ''' 153 * 18 = 2754 bytes after the quinella block, in the same pair order.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As HYOSU)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' A quinella entry is 4 + 11 + 3 = 18 bytes. The three-digit popularity holds ranks up
            ' to 153, the number of pairs in the block.
            kumi = MidB2S(bBuff, start + 0, 4) '組番
            umarenHyo = MidB2S(bBuff, start + 4, 11) '馬連票数
            umarenNinki = MidB2S(bBuff, start + 15, 3) '馬連人気
            ' 2758 = 2754 + 4 and 2769 = 2754 + 15, so the wide entry's own kumi is skipped and
            ' the pair is taken from the quinella entry. Worked case for i = 0: start = 1463, the
            ' wide entry begins at 4217 and wideHyo at 4221.
            wideHyo = MidB2S(bBuff, start + 2758, 11) 'ワイド票数
            wideNinki = MidB2S(bBuff, start + 2769, 3) 'ワイド人気
        End Sub
    End Structure

    '馬単票数
    Public Structure HYOSU_UMATAN
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public kumi As String
        Public hyo As String
        Public ninki As String
        ''' <summary>
        ''' start points at an 18-byte exacta entry (6971 + 18 * i).
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As HYOSU)
            ' This copies the race key from the H1 head, exactly as the other H1 row types do.
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' An exacta entry is 4 + 11 + 3 = 18 bytes, and 306 of them fill 6971 to 12478. The
            ' last one (i = 305) starts at 6971 + 5490 = 12461.
            kumi = MidB2S(bBuff, start + 0, 4) '組番
            hyo = MidB2S(bBuff, start + 4, 11) '票数
            ninki = MidB2S(bBuff, start + 15, 3) '人気
        End Sub
    End Structure

    '3連複票数
    Public Structure HYOSU_SANREN
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public kumi As String
        Public hyo As String
        Public ninki As String
        ''' <summary>
        ''' start points at a 20-byte trio entry (12479 + 20 * i).
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As HYOSU)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' A trio entry is 6 + 11 + 3 = 20 bytes, with a kumi two bytes wider than a pair's.
            ' The 816 entries fill 12479 to 28798, and the last one (i = 815) starts at 28779,
            ' right before the totals at 28799.
            kumi = MidB2S(bBuff, start + 0, 6) '組番
            hyo = MidB2S(bBuff, start + 6, 11) '票数
            ninki = MidB2S(bBuff, start + 17, 3) '人気
        End Sub
    End Structure
#End Region

#Region "票数 H6（3連単）"
    ''' <summary>
    ''' This is the head of an H6 record. Its race key fields, makeDate to raceNum, sit at the same
    ''' offsets 3 to 26 as in HYOSU, and HYOSU_SANRENTAN copies them from here.
    ''' </summary>
    Public Structure HYOSU2
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public torokuTosu As String
        Public syussoTosu As String
        Public hatubaiFlag1 As String
        Public henkanUma1 As String
        Public henkanUma2 As String
        Public henkanUma3 As String
        Public henkanUma4 As String
        Public henkanUma5 As String
        Public henkanUma6 As String
        Public henkanUma7 As String
        Public henkanUma8 As String
        Public henkanUma9 As String
        Public henkanUma10 As String
        Public henkanUma11 As String
        Public henkanUma12 As String
        Public henkanUma13 As String
        Public henkanUma14 As String
        Public henkanUma15 As String
        Public henkanUma16 As String
        Public henkanUma17 As String
        Public henkanUma18 As String
        Public hyoTotal1 As String
        Public hyoTotal2 As String
        ''' <summary>
        ''' Head of an H6 record (102890 bytes). The 4896 entries of 21 bytes from 50 are read by
        ''' HYOSU_SANRENTAN; the two totals follow them at 50 + 4896 * 21 = 102866.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            ' The first 31 bytes have the same offsets as the H1 head, so the race key reads the
            ' same way. From 31 onward the layout differs: one sale flag, then 18 refund marks
            ' instead of 28 + 8 + 8.
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 25, 2) '競走番号
            torokuTosu = MidB2S(bBuff, start + 27, 2) '登録頭数
            syussoTosu = MidB2S(bBuff, start + 29, 2) '出走頭数
            hatubaiFlag1 = MidB2S(bBuff, start + 31, 1) '発売フラグ 3連単
            ' 返還馬番 1-18 (32-49)
            henkanUma1 = MidB2S(bBuff, start + 32, 1)
            ' Horse N's mark is at 31 + N, with horse 18 at 49. Byte 50, right after it, begins
            ' the first 21-byte entry.
            henkanUma2 = MidB2S(bBuff, start + 33, 1)
            henkanUma3 = MidB2S(bBuff, start + 34, 1)
            henkanUma4 = MidB2S(bBuff, start + 35, 1)
            henkanUma5 = MidB2S(bBuff, start + 36, 1)
            henkanUma6 = MidB2S(bBuff, start + 37, 1)
            henkanUma7 = MidB2S(bBuff, start + 38, 1)
            henkanUma8 = MidB2S(bBuff, start + 39, 1)
            henkanUma9 = MidB2S(bBuff, start + 40, 1)
            henkanUma10 = MidB2S(bBuff, start + 41, 1)
            henkanUma11 = MidB2S(bBuff, start + 42, 1)
            henkanUma12 = MidB2S(bBuff, start + 43, 1)
            henkanUma13 = MidB2S(bBuff, start + 44, 1)
            henkanUma14 = MidB2S(bBuff, start + 45, 1)
            henkanUma15 = MidB2S(bBuff, start + 46, 1)
            henkanUma16 = MidB2S(bBuff, start + 47, 1)
            henkanUma17 = MidB2S(bBuff, start + 48, 1)
            henkanUma18 = MidB2S(bBuff, start + 49, 1)
            ' The two 11-byte totals span 102866-102887, so the last two bytes of the 102890-byte
            ' record, 102888 and 102889, are not read.
            hyoTotal1 = MidB2S(bBuff, start + 102866, 11) '3連単票数合計
            hyoTotal2 = MidB2S(bBuff, start + 102877, 11) '3連単返還票数合計
        End Sub
    End Structure

    '3連単票数
    Public Structure HYOSU_SANRENTAN
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public kumi As String
        Public hyo As String
        Public ninki As String
        ''' <summary>
        ''' start points at a 21-byte entry (50 + 21 * j).
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As HYOSU2)
            ' The race key here comes from an H6 head, not from an H1 HYOSU, so the parent must be
            ' the head read from the same H6 buffer.
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' An entry is 6 + 11 + 4 = 21 bytes. The four-digit popularity holds ranks up to 4896,
            ' where three digits would stop at 999. Worked case for j = 4895: start = 50 + 102795
            ' = 102845, and the entry ends at 102865, just before the totals.
            kumi = MidB2S(bBuff, start + 0, 6) '組番
            hyo = MidB2S(bBuff, start + 6, 11) '票数
            ninki = MidB2S(bBuff, start + 17, 4) '人気
        End Sub
    End Structure
#End Region

#Region "オッズ O1（単勝・複勝・枠連）"
    ''' <summary>
    ''' Same bytes as JODDS_TANPUKUWAKU_HEAD (an O1 record is 962 bytes).
    ''' </summary>
    Public Structure ODDS_TANPUKUWAKU_HEAD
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
        ''' Compared with the H1 head, the 8-byte happyoTime at 27 moves every later field 8 bytes
        ''' on. For example, torokuTosu is at 35 here but at 27 in HYOSU.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 25, 2) '競走番号
            happyoTime = MidB2S(bBuff, start + 27, 8) '発表月日時分
            torokuTosu = MidB2S(bBuff, start + 35, 2) '登録頭数
            syussoTosu = MidB2S(bBuff, start + 37, 2) '出走頭数
            tansyoFlag = MidB2S(bBuff, start + 39, 1) '発売フラグ 単勝
            fukusyoFlag = MidB2S(bBuff, start + 40, 1) '発売フラグ 複勝
            wakurenFlag = MidB2S(bBuff, start + 41, 1) '発売フラグ 枠連
            ' The last head byte is 42, and the 28 win entries start right after it at 43.
            fukuChakuBaraiKey = MidB2S(bBuff, start + 42, 1) '複勝着払キー
            ' 単勝 43 (28 x 8), 複勝 267 (28 x 12), 枠連 603 (36 x 9), then the totals at 927.
            totalHyosuTansyo = MidB2S(bBuff, start + 927, 11) '単勝票数合計
            ' The block sizes add up as 43 + 224 + 336 + 324 = 927. The three totals span 927-959,
            ' so bytes 960 and 961 of the 962-byte record are not read.
            totalHyosuFukusyo = MidB2S(bBuff, start + 938, 11) '複勝票数合計
            totalHyosuWakuren = MidB2S(bBuff, start + 949, 11) '枠連票数合計
        End Sub
    End Structure

    '単勝・複勝オッズ
    Public Structure ODDS_TANPUKU
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public umaban As String
        Public tanOdds As String
        Public tanNinki As String
        Public fukuOddsLow As String
        Public fukuOddsHigh As String
        Public fukuNinki As String
        ''' <summary>
        ''' start is the num-th 8-byte win entry (43 + 8 * num). The same horse's 12-byte place
        ''' entry is at 267 + 12 * num = start + 224 + 4 * num, as in JODDS_TANPUKU.
        ''' </summary>
        Sub SetData( _
            ByRef bBuff() As Byte, _
            ByVal start As Integer, _
            ByRef parent As ODDS_TANPUKUWAKU_HEAD, _
            ByVal num As Integer)
            ' parent must be the head read from the same O1 record, because only its race key is
            ' copied.
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' A win entry is 2 + 4 + 2 = 8 bytes: the horse number, 4 characters of odds and a
            ' 2-digit rank.
            umaban = MidB2S(bBuff, start + 0, 2) '馬番
            tanOdds = MidB2S(bBuff, start + 2, 4) '単勝オッズ
            tanNinki = MidB2S(bBuff, start + 6, 2) '単勝人気順
            ' A place entry is 2 + 4 + 4 + 2 = 12 bytes, and 226 = 224 + 2 skips its horse number.
            ' Worked case for num = 3: start = 67, the place entry is at 267 + 36 = 303,
            ' fukuOddsLow at 305, fukuOddsHigh at 309 and fukuNinki at 313.
            fukuOddsLow = MidB2S(bBuff, start + 226 + (num * 4), 4) '複勝最低オッズ
            fukuOddsHigh = MidB2S(bBuff, start + 230 + (num * 4), 4) '複勝最高オッズ
            ' num and start must name the same horse. A mismatched num reads another horse's place
            ' data, and num = 28 would land on the bracket block at 603.
            fukuNinki = MidB2S(bBuff, start + 234 + (num * 4), 2) '複勝人気順
        End Sub
    End Structure

    '枠連オッズ
    Public Structure ODDS_WAKU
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
        ''' start points at a 9-byte bracket entry (603 + 9 * i).
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As ODDS_TANPUKUWAKU_HEAD)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' A bracket entry is 2 + 5 + 2 = 9 bytes, and the 36 entries fill 603 to 926. The last
            ' one (i = 35) starts at 918 and ends right before the totals at 927.
            kumi = MidB2S(bBuff, start + 0, 2) '組番
            odds = MidB2S(bBuff, start + 2, 5) 'オッズ
            ninki = MidB2S(bBuff, start + 7, 2) '人気順
        End Sub
    End Structure
#End Region

#Region "オッズ O2（馬連）"
    ''' <summary>
    ''' Same bytes as JODDS_UMAREN_HEAD (an O2 record is 2042 bytes).
    ''' </summary>
    Public Structure ODDS_UMAREN_HEAD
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
        ''' Bytes 0-38 match the O1 head, but there is a single sale flag at 39, so entries begin at
        ''' 40. The 153 entries make 1989 bytes, the total spans 2029-2039, and bytes 2040-2041 of
        ''' the 2042-byte record are not read.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 25, 2) '競走番号
            happyoTime = MidB2S(bBuff, start + 27, 8) '発表月日時分
            torokuTosu = MidB2S(bBuff, start + 35, 2) '登録頭数
            syussoTosu = MidB2S(bBuff, start + 37, 2) '出走頭数
            umarenFlag = MidB2S(bBuff, start + 39, 1) '発売フラグ 馬連
            ' 153 entries of 13 bytes from 40 end at 2029.
            totalHyosuUmaren = MidB2S(bBuff, start + 2029, 11) '馬連票数合計
        End Sub
    End Structure

    '馬連オッズ
    Public Structure ODDS_UMAREN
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
        ''' start points at a 13-byte pair entry (40 + 13 * i).
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As ODDS_UMAREN_HEAD)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' An entry is 4 + 6 + 3 = 13 bytes, with 6 characters of odds against 5 in a bracket
            ' or wide entry. Worked case for i = 152: start = 40 + 1976 = 2016, and the entry ends
            ' at 2028, just before the total.
            kumi = MidB2S(bBuff, start + 0, 4) '組番
            odds = MidB2S(bBuff, start + 4, 6) 'オッズ
            ninki = MidB2S(bBuff, start + 10, 3) '人気順
        End Sub
    End Structure
#End Region

#Region "オッズ O3（ワイド）"
    ''' <summary>
    ''' Head of an O3 record (2654 bytes): 153 entries of 17 bytes from 40, then the total at 2641.
    ''' </summary>
    Public Structure ODDS_WIDE_HEAD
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
        Public wideFlag As String
        Public totalHyosuWide As String
        ''' <summary>
        ''' Bytes 0-39 follow the O2 head, and only the flag's meaning and the total's offset
        ''' differ.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 25, 2) '競走番号
            happyoTime = MidB2S(bBuff, start + 27, 8) '発表月日時分
            torokuTosu = MidB2S(bBuff, start + 35, 2) '登録頭数
            syussoTosu = MidB2S(bBuff, start + 37, 2) '出走頭数
            wideFlag = MidB2S(bBuff, start + 39, 1) '発売フラグ ワイド
            ' 153 * 17 = 2601, so the entries fill 40 to 2640. The total spans 2641-2651, and
            ' bytes 2652-2653 are not read.
            totalHyosuWide = MidB2S(bBuff, start + 2641, 11) 'ワイド票数合計
        End Sub
    End Structure

    'ワイドオッズ
    Public Structure ODDS_WIDE
        Public makeDate As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public kumi As String
        Public oddsLow As String
        Public oddsHigh As String
        Public ninki As String
        ''' <summary>
        ''' start points at a 17-byte pair entry (40 + 17 * i).
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As ODDS_WIDE_HEAD)
            makeDate = parent.makeDate
            year = parent.year
            monthDay = parent.monthDay
            jyoCD = parent.jyoCD
            kaiji = parent.kaiji
            nichiji = parent.nichiji
            raceNum = parent.raceNum
            ' An entry is 4 + 5 + 5 + 3 = 17 bytes: the pair, a low and a high odds of 5
            ' characters each, and a 3-digit rank. Worked case for i = 1: start = 57, with oddsLow
            ' at 61-65, oddsHigh at 66-70 and ninki at 71-73.
            kumi = MidB2S(bBuff, start + 0, 4) '組番
            oddsLow = MidB2S(bBuff, start + 4, 5) '最低オッズ
            oddsHigh = MidB2S(bBuff, start + 9, 5) '最高オッズ
            ninki = MidB2S(bBuff, start + 14, 3) '人気順
        End Sub
    End Structure
#End Region

#Region "オッズ O4（馬単）"
    ''' <summary>
    ''' Head of an O4 record (4031 bytes): 306 entries of 13 bytes from 40 (read by ODDS_UMATAN),
    ''' then the total at 4018.
    ''' </summary>
    Public Structure ODDS_UMATAN_HEAD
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
        Public umatanFlag As String
        Public totalHyosuUmatan As String
        ''' <summary>
        ''' The head follows the same 40-byte layout as the O2 and O3 heads, with the exacta flag at
        ''' 39.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            year = MidB2S(bBuff, start + 11, 4) '開催年
            monthDay = MidB2S(bBuff, start + 15, 4) '開催月日
            jyoCD = MidB2S(bBuff, start + 19, 2) '競馬場コード
            kaiji = MidB2S(bBuff, start + 21, 2) '開催回[第N回]
            nichiji = MidB2S(bBuff, start + 23, 2) '開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 25, 2) '競走番号
            happyoTime = MidB2S(bBuff, start + 27, 8) '発表月日時分
            torokuTosu = MidB2S(bBuff, start + 35, 2) '登録頭数
            syussoTosu = MidB2S(bBuff, start + 37, 2) '出走頭数
            umatanFlag = MidB2S(bBuff, start + 39, 1) '発売フラグ 馬単
            ' 40 + 306 * 13 = 4018, so the total spans 4018-4028 and the last two of the 4031
            ' bytes are not read.
            totalHyosuUmatan = MidB2S(bBuff, start + 4018, 11) '馬単票数合計
        End Sub
    End Structure
#End Region

#Region "騎手マスタ KS"
    ''' <summary>
    ''' Reads the 1015-byte head of a KS record; the three 1052-byte KISYU_SEISEKI blocks follow
    ''' it. Offsets run in the column order and widths of the KISYU table.
    ''' </summary>
    Partial Public Structure KISYU
        ''' <summary>
        ''' The offsets are contiguous, each field starting where the previous one ends. For
        ''' example, kisyuName runs 41 + 34 = 75, where reserved begins. Widening or inserting one
        ''' field means shifting every offset after it.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            kisyuCode = MidB2S(bBuff, start + 11, 5) '騎手コード
            delKubun = MidB2S(bBuff, start + 16, 1) '騎手抹消区分
            issueDate = MidB2S(bBuff, start + 17, 8) '騎手免許交付年月日
            delDate = MidB2S(bBuff, start + 25, 8) '騎手免許抹消年月日
            birthDate = MidB2S(bBuff, start + 33, 8) '生年月日
            kisyuName = MidB2S(bBuff, start + 41, 34) '騎手名
            reserved = MidB2S(bBuff, start + 75, 34) '予備
            kisyuNameKana = MidB2S(bBuff, start + 109, 30) '騎手名半角カナ
            kisyuRyakusyo = MidB2S(bBuff, start + 139, 8) '騎手名略称
            kisyuNameEng = MidB2S(bBuff, start + 147, 80) '騎手名欧字
            sexCD = MidB2S(bBuff, start + 227, 1) '性別区分
            sikakuCD = MidB2S(bBuff, start + 228, 1) '騎乗資格コード
            minaraiCD = MidB2S(bBuff, start + 229, 1) '騎手見習コード
            tozaiCD = MidB2S(bBuff, start + 230, 1) '騎手東西所属コード
            syotai = MidB2S(bBuff, start + 231, 20) '招待地域名
            chokyosiCode = MidB2S(bBuff, start + 251, 5) '所属調教師コード
            chokyosiRyakusyo = MidB2S(bBuff, start + 256, 8) '所属調教師名略称
            ' Each 初騎乗 group is 16 + 2 + 10 + 36 + 2 + 1 = 67 bytes, so group 2 starts at 264 + 67
            ' = 331 and the first 初勝利 group at 398.
            hatuKiJyo1Hatukijyoid = MidB2S(bBuff, start + 264, 16) '初騎乗1 年月日場回日R
            hatuKiJyo1SyussoTosu = MidB2S(bBuff, start + 280, 2) '初騎乗1 出走頭数
            hatuKiJyo1KettoNum = MidB2S(bBuff, start + 282, 10) '初騎乗1 血統登録番号
            hatuKiJyo1Bamei = MidB2S(bBuff, start + 292, 36) '初騎乗1 馬名
            hatuKiJyo1KakuteiJyuni = MidB2S(bBuff, start + 328, 2) '初騎乗1 確定着順
            hatuKiJyo1IJyoCD = MidB2S(bBuff, start + 330, 1) '初騎乗1 異常区分
            hatuKiJyo2Hatukijyoid = MidB2S(bBuff, start + 331, 16) '初騎乗2 年月日場回日R
            hatuKiJyo2SyussoTosu = MidB2S(bBuff, start + 347, 2) '初騎乗2 出走頭数
            hatuKiJyo2KettoNum = MidB2S(bBuff, start + 349, 10) '初騎乗2 血統登録番号
            hatuKiJyo2Bamei = MidB2S(bBuff, start + 359, 36) '初騎乗2 馬名
            hatuKiJyo2KakuteiJyuni = MidB2S(bBuff, start + 395, 2) '初騎乗2 確定着順
            hatuKiJyo2IJyoCD = MidB2S(bBuff, start + 397, 1) '初騎乗2 異常区分
            ' The 初勝利 groups are 64 bytes (16 + 2 + 10 + 36) and have no placing or abnormality
            ' fields. Group 2 therefore starts at 398 + 64 = 462, and the first 最近重賞勝利 group at
            ' 526.
            hatuSyori1Hatusyoriid = MidB2S(bBuff, start + 398, 16) '初勝利1 年月日場回日R
            hatuSyori1SyussoTosu = MidB2S(bBuff, start + 414, 2) '初勝利1 出走頭数
            hatuSyori1KettoNum = MidB2S(bBuff, start + 416, 10) '初勝利1 血統登録番号
            hatuSyori1Bamei = MidB2S(bBuff, start + 426, 36) '初勝利1 馬名
            hatuSyori2Hatusyoriid = MidB2S(bBuff, start + 462, 16) '初勝利2 年月日場回日R
            hatuSyori2SyussoTosu = MidB2S(bBuff, start + 478, 2) '初勝利2 出走頭数
            hatuSyori2KettoNum = MidB2S(bBuff, start + 480, 10) '初勝利2 血統登録番号
            hatuSyori2Bamei = MidB2S(bBuff, start + 490, 36) '初勝利2 馬名
            ' Each 最近重賞勝利 group is 16 + 60 + 20 + 12 + 6 + 1 + 2 + 10 + 36 = 163 bytes, so the
            ' three groups start at 526, 689 and 852.
            saikinJyusyo1SaikinJyusyoid = MidB2S(bBuff, start + 526, 16) '最近重賞勝利1 年月日場回日R
            saikinJyusyo1Hondai = MidB2S(bBuff, start + 542, 60) '最近重賞勝利1 競走名本題
            saikinJyusyo1Ryakusyo10 = MidB2S(bBuff, start + 602, 20) '最近重賞勝利1 競走名略称10
            saikinJyusyo1Ryakusyo6 = MidB2S(bBuff, start + 622, 12) '最近重賞勝利1 競走名略称6
            saikinJyusyo1Ryakusyo3 = MidB2S(bBuff, start + 634, 6) '最近重賞勝利1 競走名略称3
            saikinJyusyo1GradeCD = MidB2S(bBuff, start + 640, 1) '最近重賞勝利1 グレードコード
            saikinJyusyo1SyussoTosu = MidB2S(bBuff, start + 641, 2) '最近重賞勝利1 出走頭数
            saikinJyusyo1KettoNum = MidB2S(bBuff, start + 643, 10) '最近重賞勝利1 血統登録番号
            saikinJyusyo1Bamei = MidB2S(bBuff, start + 653, 36) '最近重賞勝利1 馬名
            saikinJyusyo2SaikinJyusyoid = MidB2S(bBuff, start + 689, 16) '最近重賞勝利2 年月日場回日R
            saikinJyusyo2Hondai = MidB2S(bBuff, start + 705, 60) '最近重賞勝利2 競走名本題
            saikinJyusyo2Ryakusyo10 = MidB2S(bBuff, start + 765, 20) '最近重賞勝利2 競走名略称10
            saikinJyusyo2Ryakusyo6 = MidB2S(bBuff, start + 785, 12) '最近重賞勝利2 競走名略称6
            saikinJyusyo2Ryakusyo3 = MidB2S(bBuff, start + 797, 6) '最近重賞勝利2 競走名略称3
            saikinJyusyo2GradeCD = MidB2S(bBuff, start + 803, 1) '最近重賞勝利2 グレードコード
            saikinJyusyo2SyussoTosu = MidB2S(bBuff, start + 804, 2) '最近重賞勝利2 出走頭数
            saikinJyusyo2KettoNum = MidB2S(bBuff, start + 806, 10) '最近重賞勝利2 血統登録番号
            saikinJyusyo2Bamei = MidB2S(bBuff, start + 816, 36) '最近重賞勝利2 馬名
            saikinJyusyo3SaikinJyusyoid = MidB2S(bBuff, start + 852, 16) '最近重賞勝利3 年月日場回日R
            saikinJyusyo3Hondai = MidB2S(bBuff, start + 868, 60) '最近重賞勝利3 競走名本題
            saikinJyusyo3Ryakusyo10 = MidB2S(bBuff, start + 928, 20) '最近重賞勝利3 競走名略称10
            saikinJyusyo3Ryakusyo6 = MidB2S(bBuff, start + 948, 12) '最近重賞勝利3 競走名略称6
            saikinJyusyo3Ryakusyo3 = MidB2S(bBuff, start + 960, 6) '最近重賞勝利3 競走名略称3
            saikinJyusyo3GradeCD = MidB2S(bBuff, start + 966, 1) '最近重賞勝利3 グレードコード
            saikinJyusyo3SyussoTosu = MidB2S(bBuff, start + 967, 2) '最近重賞勝利3 出走頭数
            saikinJyusyo3KettoNum = MidB2S(bBuff, start + 969, 10) '最近重賞勝利3 血統登録番号
            ' Group 3's horse name ends at 979 + 36 = 1015, the head length. The three 1052-byte
            ' KISYU_SEISEKI blocks then start at start + 1015, start + 2067 and start + 3119.
            saikinJyusyo3Bamei = MidB2S(bBuff, start + 979, 36) '最近重賞勝利3 馬名
        End Sub
    End Structure

    '騎手マスタ 成績情報 (SetData is in JVLink_Stluct.KisyuChokyo.vb)
    Partial Public Structure KISYU_SEISEKI
        ''' <summary>
        ''' Copying makeDate and kisyuCode from the head gives each of the three block rows the
        ''' jockey key, since the blocks do not carry it themselves.
        ''' </summary>
        Public makeDate As String 'データ作成年月日 (from KISYU)
        Public kisyuCode As String '騎手コード (from KISYU)
        ''' <summary>
        ''' Together with kisyuCode, num keeps the three block rows of one jockey distinct.
        ''' </summary>
        Public num As String '成績情報の番号 1-3
        Public setYear As String '設定年
        ''' <summary>
        ''' The four prize totals are split into flat and jump races, each with a main and an added
        ''' prize.
        ''' </summary>
        Public honSyokinHeichi As String '平地本賞金合計
        Public honSyokinSyogai As String '障害本賞金合計
        Public fukaSyokinHeichi As String '平地付加賞金合計
        Public fukaSyokinSyogai As String '障害付加賞金合計
        '平地着回数 1-6
        Public heichiChakukaisu1 As String
        ''' <summary>
        ''' Every count group in this structure has six counts numbered 1 to 6. The flat and jump
        ''' groups come first, then 20 venue groups and 6 distance groups, 28 groups in all.
        ''' </summary>
        Public heichiChakukaisu2 As String
        Public heichiChakukaisu3 As String
        Public heichiChakukaisu4 As String
        Public heichiChakukaisu5 As String
        Public heichiChakukaisu6 As String
        '障害着回数 1-6
        Public syogaiChakukaisu1 As String
        Public syogaiChakukaisu2 As String
        Public syogaiChakukaisu3 As String
        Public syogaiChakukaisu4 As String
        Public syogaiChakukaisu5 As String
        Public syogaiChakukaisu6 As String
        '競馬場別着回数 1
        Public jyo1Chakukaisu1 As String
        ''' <summary>
        ''' jyoNChakukaisuK is count K of venue group N. For example, jyo3Chakukaisu2 is the second
        ''' count of the third venue group.
        ''' </summary>
        Public jyo1Chakukaisu2 As String
        Public jyo1Chakukaisu3 As String
        Public jyo1Chakukaisu4 As String
        Public jyo1Chakukaisu5 As String
        Public jyo1Chakukaisu6 As String
        '競馬場別着回数 2
        Public jyo2Chakukaisu1 As String
        Public jyo2Chakukaisu2 As String
        Public jyo2Chakukaisu3 As String
        Public jyo2Chakukaisu4 As String
        Public jyo2Chakukaisu5 As String
        Public jyo2Chakukaisu6 As String
        '競馬場別着回数 3
        Public jyo3Chakukaisu1 As String
        Public jyo3Chakukaisu2 As String
        Public jyo3Chakukaisu3 As String
        Public jyo3Chakukaisu4 As String
        Public jyo3Chakukaisu5 As String
        Public jyo3Chakukaisu6 As String
        '競馬場別着回数 4
        Public jyo4Chakukaisu1 As String
        Public jyo4Chakukaisu2 As String
        Public jyo4Chakukaisu3 As String
        Public jyo4Chakukaisu4 As String
        Public jyo4Chakukaisu5 As String
        Public jyo4Chakukaisu6 As String
        '競馬場別着回数 5
        Public jyo5Chakukaisu1 As String
        Public jyo5Chakukaisu2 As String
        Public jyo5Chakukaisu3 As String
        Public jyo5Chakukaisu4 As String
        Public jyo5Chakukaisu5 As String
        Public jyo5Chakukaisu6 As String
        '競馬場別着回数 6
        Public jyo6Chakukaisu1 As String
        Public jyo6Chakukaisu2 As String
        Public jyo6Chakukaisu3 As String
        Public jyo6Chakukaisu4 As String
        Public jyo6Chakukaisu5 As String
        Public jyo6Chakukaisu6 As String
        '競馬場別着回数 7
        Public jyo7Chakukaisu1 As String
        Public jyo7Chakukaisu2 As String
        Public jyo7Chakukaisu3 As String
        Public jyo7Chakukaisu4 As String
        Public jyo7Chakukaisu5 As String
        Public jyo7Chakukaisu6 As String
        '競馬場別着回数 8
        Public jyo8Chakukaisu1 As String
        Public jyo8Chakukaisu2 As String
        Public jyo8Chakukaisu3 As String
        Public jyo8Chakukaisu4 As String
        Public jyo8Chakukaisu5 As String
        Public jyo8Chakukaisu6 As String
        '競馬場別着回数 9
        Public jyo9Chakukaisu1 As String
        Public jyo9Chakukaisu2 As String
        Public jyo9Chakukaisu3 As String
        Public jyo9Chakukaisu4 As String
        Public jyo9Chakukaisu5 As String
        Public jyo9Chakukaisu6 As String
        '競馬場別着回数 10
        Public jyo10Chakukaisu1 As String
        Public jyo10Chakukaisu2 As String
        Public jyo10Chakukaisu3 As String
        Public jyo10Chakukaisu4 As String
        Public jyo10Chakukaisu5 As String
        Public jyo10Chakukaisu6 As String
        '競馬場別着回数 11
        Public jyo11Chakukaisu1 As String
        Public jyo11Chakukaisu2 As String
        Public jyo11Chakukaisu3 As String
        Public jyo11Chakukaisu4 As String
        Public jyo11Chakukaisu5 As String
        Public jyo11Chakukaisu6 As String
        '競馬場別着回数 12
        Public jyo12Chakukaisu1 As String
        Public jyo12Chakukaisu2 As String
        Public jyo12Chakukaisu3 As String
        Public jyo12Chakukaisu4 As String
        Public jyo12Chakukaisu5 As String
        Public jyo12Chakukaisu6 As String
        '競馬場別着回数 13
        Public jyo13Chakukaisu1 As String
        Public jyo13Chakukaisu2 As String
        Public jyo13Chakukaisu3 As String
        Public jyo13Chakukaisu4 As String
        Public jyo13Chakukaisu5 As String
        Public jyo13Chakukaisu6 As String
        '競馬場別着回数 14
        Public jyo14Chakukaisu1 As String
        Public jyo14Chakukaisu2 As String
        Public jyo14Chakukaisu3 As String
        Public jyo14Chakukaisu4 As String
        Public jyo14Chakukaisu5 As String
        Public jyo14Chakukaisu6 As String
        '競馬場別着回数 15
        Public jyo15Chakukaisu1 As String
        Public jyo15Chakukaisu2 As String
        Public jyo15Chakukaisu3 As String
        Public jyo15Chakukaisu4 As String
        Public jyo15Chakukaisu5 As String
        Public jyo15Chakukaisu6 As String
        '競馬場別着回数 16
        Public jyo16Chakukaisu1 As String
        Public jyo16Chakukaisu2 As String
        Public jyo16Chakukaisu3 As String
        Public jyo16Chakukaisu4 As String
        Public jyo16Chakukaisu5 As String
        Public jyo16Chakukaisu6 As String
        '競馬場別着回数 17
        Public jyo17Chakukaisu1 As String
        Public jyo17Chakukaisu2 As String
        Public jyo17Chakukaisu3 As String
        Public jyo17Chakukaisu4 As String
        Public jyo17Chakukaisu5 As String
        Public jyo17Chakukaisu6 As String
        '競馬場別着回数 18
        Public jyo18Chakukaisu1 As String
        Public jyo18Chakukaisu2 As String
        Public jyo18Chakukaisu3 As String
        Public jyo18Chakukaisu4 As String
        Public jyo18Chakukaisu5 As String
        Public jyo18Chakukaisu6 As String
        '競馬場別着回数 19
        Public jyo19Chakukaisu1 As String
        Public jyo19Chakukaisu2 As String
        Public jyo19Chakukaisu3 As String
        Public jyo19Chakukaisu4 As String
        Public jyo19Chakukaisu5 As String
        Public jyo19Chakukaisu6 As String
        '競馬場別着回数 20
        Public jyo20Chakukaisu1 As String
        Public jyo20Chakukaisu2 As String
        Public jyo20Chakukaisu3 As String
        Public jyo20Chakukaisu4 As String
        Public jyo20Chakukaisu5 As String
        Public jyo20Chakukaisu6 As String
        '距離別着回数 1
        Public kyori1Chakukaisu1 As String
        ''' <summary>
        ''' The six distance groups, kyori1 to kyori6, have the same six-count shape as the venue
        ''' groups.
        ''' </summary>
        Public kyori1Chakukaisu2 As String
        Public kyori1Chakukaisu3 As String
        Public kyori1Chakukaisu4 As String
        Public kyori1Chakukaisu5 As String
        Public kyori1Chakukaisu6 As String
        '距離別着回数 2
        Public kyori2Chakukaisu1 As String
        Public kyori2Chakukaisu2 As String
        Public kyori2Chakukaisu3 As String
        Public kyori2Chakukaisu4 As String
        Public kyori2Chakukaisu5 As String
        Public kyori2Chakukaisu6 As String
        '距離別着回数 3
        Public kyori3Chakukaisu1 As String
        Public kyori3Chakukaisu2 As String
        Public kyori3Chakukaisu3 As String
        Public kyori3Chakukaisu4 As String
        Public kyori3Chakukaisu5 As String
        Public kyori3Chakukaisu6 As String
        '距離別着回数 4
        Public kyori4Chakukaisu1 As String
        Public kyori4Chakukaisu2 As String
        Public kyori4Chakukaisu3 As String
        Public kyori4Chakukaisu4 As String
        Public kyori4Chakukaisu5 As String
        Public kyori4Chakukaisu6 As String
        '距離別着回数 5
        Public kyori5Chakukaisu1 As String
        Public kyori5Chakukaisu2 As String
        Public kyori5Chakukaisu3 As String
        Public kyori5Chakukaisu4 As String
        Public kyori5Chakukaisu5 As String
        Public kyori5Chakukaisu6 As String
        '距離別着回数 6
        Public kyori6Chakukaisu1 As String
        Public kyori6Chakukaisu2 As String
        Public kyori6Chakukaisu3 As String
        Public kyori6Chakukaisu4 As String
        Public kyori6Chakukaisu5 As String
        ''' <summary>
        ''' This is the last of the 168 counts (28 groups of six), and every field here is a String.
        ''' </summary>
        Public kyori6Chakukaisu6 As String
    End Structure
#End Region

#Region "生産者マスタ BR"
    ''' <summary>
    ''' Breeder master record (535 bytes of data), in the column order and widths of the SEISAN
    ''' table.
    ''' </summary>
    Partial Public Structure SEISAN
        ''' <summary>
        ''' The offsets are contiguous. The four name fields take 70 + 70 + 70 + 168 bytes from 17,
        ''' so address starts at 395 and ends at 414.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            breederCode = MidB2S(bBuff, start + 11, 6) '生産者コード
            breederName_Co = MidB2S(bBuff, start + 17, 70) '生産者名(法人格有)
            breederName = MidB2S(bBuff, start + 87, 70) '生産者名(法人格無)
            breederNameKana = MidB2S(bBuff, start + 157, 70) '生産者名半角カナ
            breederNameEng = MidB2S(bBuff, start + 227, 168) '生産者名欧字
            address = MidB2S(bBuff, start + 395, 20) '生産者住所
            ' The 本年 block is 4 + 10 + 10 + 6 * 6 = 60 bytes (415-474). The 累計 block repeats the
            ' same shape at 475-534, ending at the 535-byte data length.
            h_SetYear = MidB2S(bBuff, start + 415, 4) '本年 設定年
            h_HonSyokinTotal = MidB2S(bBuff, start + 419, 10) '本年 本賞金合計
            h_FukaSyokin = MidB2S(bBuff, start + 429, 10) '本年 付加賞金合計
            ' 本年 count n is at 439 + 6 * (n - 1), so count 6 is at 469. The 累計 counts use 499 in
            ' place of 439.
            h_ChakuKaisu1 = MidB2S(bBuff, start + 439, 6) '本年 着回数1
            h_ChakuKaisu2 = MidB2S(bBuff, start + 445, 6) '本年 着回数2
            h_ChakuKaisu3 = MidB2S(bBuff, start + 451, 6) '本年 着回数3
            h_ChakuKaisu4 = MidB2S(bBuff, start + 457, 6) '本年 着回数4
            h_ChakuKaisu5 = MidB2S(bBuff, start + 463, 6) '本年 着回数5
            h_ChakuKaisu6 = MidB2S(bBuff, start + 469, 6) '本年 着回数6
            r_SetYear = MidB2S(bBuff, start + 475, 4) '累計 設定年
            r_HonSyokinTotal = MidB2S(bBuff, start + 479, 10) '累計 本賞金合計
            r_FukaSyokin = MidB2S(bBuff, start + 489, 10) '累計 付加賞金合計
            r_ChakuKaisu1 = MidB2S(bBuff, start + 499, 6) '累計 着回数1
            r_ChakuKaisu2 = MidB2S(bBuff, start + 505, 6) '累計 着回数2
            r_ChakuKaisu3 = MidB2S(bBuff, start + 511, 6) '累計 着回数3
            r_ChakuKaisu4 = MidB2S(bBuff, start + 517, 6) '累計 着回数4
            r_ChakuKaisu5 = MidB2S(bBuff, start + 523, 6) '累計 着回数5
            r_ChakuKaisu6 = MidB2S(bBuff, start + 529, 6) '累計 着回数6
        End Sub
    End Structure
#End Region

#Region "馬主マスタ BN"
    ''' <summary>
    ''' Owner master record (475 bytes of data), in the column order and widths of the BANUSI
    ''' table.
    ''' </summary>
    Public Structure BANUSI
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public banusiCode As String
        Public banusiName_Co As String
        Public banusiName As String
        Public banusiNameKana As String
        Public banusiNameEng As String
        Public fukusyoku As String
        Public h_SetYear As String
        Public h_HonSyokinTotal As String
        Public h_FukaSyokin As String
        Public h_ChakuKaisu1 As String
        Public h_ChakuKaisu2 As String
        Public h_ChakuKaisu3 As String
        Public h_ChakuKaisu4 As String
        Public h_ChakuKaisu5 As String
        Public h_ChakuKaisu6 As String
        Public r_SetYear As String
        Public r_HonSyokinTotal As String
        Public r_FukaSyokin As String
        Public r_ChakuKaisu1 As String
        Public r_ChakuKaisu2 As String
        Public r_ChakuKaisu3 As String
        Public r_ChakuKaisu4 As String
        Public r_ChakuKaisu5 As String
        Public r_ChakuKaisu6 As String

        ''' <summary>
        ''' This has the same shape as SEISAN, except that fukusyoku follows the names instead of an
        ''' address. The same pair of 60-byte yearly and cumulative blocks follows, here at 355 and
        ''' 415, 60 bytes earlier than in SEISAN.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            banusiCode = MidB2S(bBuff, start + 11, 6) '馬主コード
            ' The names take 64 + 64 + 50 + 100 bytes from 17, so fukusyoku begins at 295 and the
            ' 本年 block at 295 + 60 = 355.
            banusiName_Co = MidB2S(bBuff, start + 17, 64) '馬主名(法人格有)
            banusiName = MidB2S(bBuff, start + 81, 64) '馬主名(法人格無)
            banusiNameKana = MidB2S(bBuff, start + 145, 50) '馬主名半角カナ
            banusiNameEng = MidB2S(bBuff, start + 195, 100) '馬主名欧字
            fukusyoku = MidB2S(bBuff, start + 295, 60) '服色
            h_SetYear = MidB2S(bBuff, start + 355, 4) '本年 設定年
            h_HonSyokinTotal = MidB2S(bBuff, start + 359, 10) '本年 本賞金合計
            h_FukaSyokin = MidB2S(bBuff, start + 369, 10) '本年 付加賞金合計
            h_ChakuKaisu1 = MidB2S(bBuff, start + 379, 6) '本年 着回数1
            h_ChakuKaisu2 = MidB2S(bBuff, start + 385, 6) '本年 着回数2
            h_ChakuKaisu3 = MidB2S(bBuff, start + 391, 6) '本年 着回数3
            h_ChakuKaisu4 = MidB2S(bBuff, start + 397, 6) '本年 着回数4
            h_ChakuKaisu5 = MidB2S(bBuff, start + 403, 6) '本年 着回数5
            h_ChakuKaisu6 = MidB2S(bBuff, start + 409, 6) '本年 着回数6
            r_SetYear = MidB2S(bBuff, start + 415, 4) '累計 設定年
            r_HonSyokinTotal = MidB2S(bBuff, start + 419, 10) '累計 本賞金合計
            r_FukaSyokin = MidB2S(bBuff, start + 429, 10) '累計 付加賞金合計
            ' 累計 count n is at 439 + 6 * (n - 1), and r_ChakuKaisu6 ends at 469 + 6 = 475, the
            ' full data length.
            r_ChakuKaisu1 = MidB2S(bBuff, start + 439, 6) '累計 着回数1
            r_ChakuKaisu2 = MidB2S(bBuff, start + 445, 6) '累計 着回数2
            r_ChakuKaisu3 = MidB2S(bBuff, start + 451, 6) '累計 着回数3
            r_ChakuKaisu4 = MidB2S(bBuff, start + 457, 6) '累計 着回数4
            r_ChakuKaisu5 = MidB2S(bBuff, start + 463, 6) '累計 着回数5
            r_ChakuKaisu6 = MidB2S(bBuff, start + 469, 6) '累計 着回数6
        End Sub
    End Structure
#End Region

#Region "繁殖馬マスタ HN"
    ''' <summary>
    ''' Breeding horse master record (243 bytes of data). The 8-byte reserved field after
    ''' hansyokuNum is part of the record.
    ''' </summary>
    Public Structure HANSYOKU
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public hansyokuNum As String
        Public reserved As String
        Public kettoNum As String
        Public delKubun As String
        Public bamei As String
        Public bameiKana As String
        Public bameiEng As String
        Public birthYear As String
        Public sexCD As String
        Public hinsyuCD As String
        Public keiroCD As String
        Public hansyokuMochiKubun As String
        Public importYear As String
        Public sanchiName As String
        Public hansyokuFNum As String
        Public hansyokuMNum As String

        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            hansyokuNum = MidB2S(bBuff, start + 11, 8) '繁殖登録番号
            reserved = MidB2S(bBuff, start + 19, 8) '予備
            ' kettoNum starts at 27 = 19 + 8, right after the reserved field, so reading reserved
            ' keeps every later offset aligned.
            kettoNum = MidB2S(bBuff, start + 27, 10) '血統登録番号
            delKubun = MidB2S(bBuff, start + 37, 1) '繁殖馬抹消区分
            bamei = MidB2S(bBuff, start + 38, 36) '馬名
            bameiKana = MidB2S(bBuff, start + 74, 40) '馬名半角カナ
            ' The three name forms take 36 + 40 + 80 bytes from 38, which puts birthYear at 194.
            bameiEng = MidB2S(bBuff, start + 114, 80) '馬名欧字
            birthYear = MidB2S(bBuff, start + 194, 4) '生年
            sexCD = MidB2S(bBuff, start + 198, 1) '性別コード
            hinsyuCD = MidB2S(bBuff, start + 199, 1) '品種コード
            keiroCD = MidB2S(bBuff, start + 200, 2) '毛色コード
            hansyokuMochiKubun = MidB2S(bBuff, start + 202, 1) '繁殖馬持込区分
            importYear = MidB2S(bBuff, start + 203, 4) '輸入年
            sanchiName = MidB2S(bBuff, start + 207, 20) '産地名
            ' The parent numbers are 8 bytes, the same width as hansyokuNum. hansyokuMNum ends at
            ' 235 + 8 = 243, the data length.
            hansyokuFNum = MidB2S(bBuff, start + 227, 8) '父馬繁殖登録番号
            hansyokuMNum = MidB2S(bBuff, start + 235, 8) '母馬繁殖登録番号
        End Sub
    End Structure
#End Region

#Region "産駒マスタ SK"
    ''' <summary>
    ''' Offspring master record (176 bytes of data), with the fourteen ancestors of three
    ''' generations.
    ''' </summary>
    Public Structure SANKU
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public kettoNum As String
        Public birthDate As String
        Public sexCD As String
        Public hinsyuCD As String
        Public keiroCD As String
        Public sankuMochiKubun As String
        Public importYear As String
        Public breederCode As String
        Public sanchiName As String
        Public fNum As String
        Public mNum As String
        Public fFNum As String
        Public fMNum As String
        Public mFNum As String
        Public mMNum As String
        Public fFFNum As String
        Public fFMNum As String
        Public fMFNum As String
        Public fMMNum As String
        Public mFFNum As String
        Public mFMNum As String
        Public mMFNum As String
        Public mMMNum As String

        ''' <summary>
        ''' The offsets are contiguous from 0 to 175, with no reserved gaps.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            kettoNum = MidB2S(bBuff, start + 11, 10) '血統登録番号
            birthDate = MidB2S(bBuff, start + 21, 8) '生年月日
            sexCD = MidB2S(bBuff, start + 29, 1) '性別コード
            hinsyuCD = MidB2S(bBuff, start + 30, 1) '品種コード
            keiroCD = MidB2S(bBuff, start + 31, 2) '毛色コード
            sankuMochiKubun = MidB2S(bBuff, start + 33, 1) '産駒持込区分
            importYear = MidB2S(bBuff, start + 34, 4) '輸入年
            ' breederCode is 6 bytes, the same width SEISAN uses for its breederCode.
            breederCode = MidB2S(bBuff, start + 38, 6) '生産者コード
            sanchiName = MidB2S(bBuff, start + 44, 20) '産地名
            ' The 14 ancestor numbers are 8 bytes each at 64 + 8 * k. They are listed generation
            ' by generation, in the same order as the field declarations. For example, k = 13
            ' (mMMNum) is at 64 + 104 = 168 and ends at 176.
            fNum = MidB2S(bBuff, start + 64, 8) '3代血統 父 繁殖登録番号
            mNum = MidB2S(bBuff, start + 72, 8) '3代血統 母 繁殖登録番号
            fFNum = MidB2S(bBuff, start + 80, 8) '3代血統 父父 繁殖登録番号
            fMNum = MidB2S(bBuff, start + 88, 8) '3代血統 父母 繁殖登録番号
            mFNum = MidB2S(bBuff, start + 96, 8) '3代血統 母父 繁殖登録番号
            mMNum = MidB2S(bBuff, start + 104, 8) '3代血統 母母 繁殖登録番号
            fFFNum = MidB2S(bBuff, start + 112, 8) '3代血統 父父父 繁殖登録番号
            fFMNum = MidB2S(bBuff, start + 120, 8) '3代血統 父父母 繁殖登録番号
            fMFNum = MidB2S(bBuff, start + 128, 8) '3代血統 父母父 繁殖登録番号
            fMMNum = MidB2S(bBuff, start + 136, 8) '3代血統 父母母 繁殖登録番号
            mFFNum = MidB2S(bBuff, start + 144, 8) '3代血統 母父父 繁殖登録番号
            mFMNum = MidB2S(bBuff, start + 152, 8) '3代血統 母父母 繁殖登録番号
            mMFNum = MidB2S(bBuff, start + 160, 8) '3代血統 母母父 繁殖登録番号
            mMMNum = MidB2S(bBuff, start + 168, 8) '3代血統 母母母 繁殖登録番号
        End Sub
    End Structure
#End Region

#Region "レコードマスタ RC"
    ''' <summary>
    ''' Course record master (499 bytes of data): the race key, the record time and three record
    ''' holders.
    ''' </summary>
    Public Structure RECORD
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public recInfoKubun As String
        Public year As String
        Public monthDay As String
        Public jyoCD As String
        Public kaiji As String
        Public nichiji As String
        Public raceNum As String
        Public tokuNum As String
        Public hondai As String
        Public gradeCD As String
        Public syubetuCD_TrackCD As String
        Public kyori As String
        Public recKubun As String
        Public recTime As String
        Public tenkoCD As String
        Public sibaBabaCD As String
        Public dirtBabaCD As String
        Public recUmaKettoNum1 As String
        Public recUmaBamei1 As String
        Public recUmaUmaKigoCD1 As String
        Public recUmaSexCD1 As String
        Public recUmaChokyosiCode1 As String
        Public recUmaChokyosiName1 As String
        Public recUmaFutan1 As String
        Public recUmaKisyuCode1 As String
        Public recUmaKisyuName1 As String
        Public recUmaKettoNum2 As String
        Public recUmaBamei2 As String
        Public recUmaUmaKigoCD2 As String
        Public recUmaSexCD2 As String
        Public recUmaChokyosiCode2 As String
        Public recUmaChokyosiName2 As String
        Public recUmaFutan2 As String
        Public recUmaKisyuCode2 As String
        Public recUmaKisyuName2 As String
        Public recUmaKettoNum3 As String
        Public recUmaBamei3 As String
        Public recUmaUmaKigoCD3 As String
        Public recUmaSexCD3 As String
        Public recUmaChokyosiCode3 As String
        Public recUmaChokyosiName3 As String
        Public recUmaFutan3 As String
        Public recUmaKisyuCode3 As String
        Public recUmaKisyuName3 As String

        ''' <summary>
        ''' recInfoKubun at 11 moves the race key one byte later than in the H1 and O1 heads, so
        ''' year is at 12 here but at 11 there.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            recInfoKubun = MidB2S(bBuff, start + 11, 1) 'レコード識別区分
            year = MidB2S(bBuff, start + 12, 4) '開催年
            monthDay = MidB2S(bBuff, start + 16, 4) '開催月日
            jyoCD = MidB2S(bBuff, start + 20, 2) '競馬場コード
            kaiji = MidB2S(bBuff, start + 22, 2) '開催回[第N回]
            nichiji = MidB2S(bBuff, start + 24, 2) '開催日目[N日目]
            raceNum = MidB2S(bBuff, start + 26, 2) 'レース番号
            tokuNum = MidB2S(bBuff, start + 28, 4) '特別競走番号
            hondai = MidB2S(bBuff, start + 32, 60) '競走名本題
            gradeCD = MidB2S(bBuff, start + 92, 1) 'グレードコード
            syubetuCD_TrackCD = MidB2S(bBuff, start + 93, 4) '競走種別コード+トラックコード
            kyori = MidB2S(bBuff, start + 97, 4) '距離
            recKubun = MidB2S(bBuff, start + 101, 1) 'レコード区分
            recTime = MidB2S(bBuff, start + 102, 4) 'レコードタイム
            tenkoCD = MidB2S(bBuff, start + 106, 1) '天候コード
            sibaBabaCD = MidB2S(bBuff, start + 107, 1) '芝馬場状態コード
            dirtBabaCD = MidB2S(bBuff, start + 108, 1) 'ダート馬場状態コード
            ' Each holder group is 10 + 36 + 2 + 1 + 5 + 34 + 3 + 5 + 34 = 130 bytes. The groups
            ' start at 109, 239 and 369, and group 3 ends at 499, the data length.
            recUmaKettoNum1 = MidB2S(bBuff, start + 109, 10) 'レコード保持馬1 血統登録番号
            recUmaBamei1 = MidB2S(bBuff, start + 119, 36) 'レコード保持馬1 馬名
            recUmaUmaKigoCD1 = MidB2S(bBuff, start + 155, 2) 'レコード保持馬1 馬記号コード
            recUmaSexCD1 = MidB2S(bBuff, start + 157, 1) 'レコード保持馬1 性別コード
            recUmaChokyosiCode1 = MidB2S(bBuff, start + 158, 5) 'レコード保持馬1 調教師コード
            recUmaChokyosiName1 = MidB2S(bBuff, start + 163, 34) 'レコード保持馬1 調教師名
            recUmaFutan1 = MidB2S(bBuff, start + 197, 3) 'レコード保持馬1 負担重量
            recUmaKisyuCode1 = MidB2S(bBuff, start + 200, 5) 'レコード保持馬1 騎手コード
            recUmaKisyuName1 = MidB2S(bBuff, start + 205, 34) 'レコード保持馬1 騎手名
            ' A group 2 field sits 130 bytes after its group 1 twin. For example, recUmaKisyuName2
            ' is at 205 + 130 = 335.
            recUmaKettoNum2 = MidB2S(bBuff, start + 239, 10) 'レコード保持馬2 血統登録番号
            recUmaBamei2 = MidB2S(bBuff, start + 249, 36) 'レコード保持馬2 馬名
            recUmaUmaKigoCD2 = MidB2S(bBuff, start + 285, 2) 'レコード保持馬2 馬記号コード
            recUmaSexCD2 = MidB2S(bBuff, start + 287, 1) 'レコード保持馬2 性別コード
            recUmaChokyosiCode2 = MidB2S(bBuff, start + 288, 5) 'レコード保持馬2 調教師コード
            recUmaChokyosiName2 = MidB2S(bBuff, start + 293, 34) 'レコード保持馬2 調教師名
            recUmaFutan2 = MidB2S(bBuff, start + 327, 3) 'レコード保持馬2 負担重量
            recUmaKisyuCode2 = MidB2S(bBuff, start + 330, 5) 'レコード保持馬2 騎手コード
            recUmaKisyuName2 = MidB2S(bBuff, start + 335, 34) 'レコード保持馬2 騎手名
            recUmaKettoNum3 = MidB2S(bBuff, start + 369, 10) 'レコード保持馬3 血統登録番号
            recUmaBamei3 = MidB2S(bBuff, start + 379, 36) 'レコード保持馬3 馬名
            recUmaUmaKigoCD3 = MidB2S(bBuff, start + 415, 2) 'レコード保持馬3 馬記号コード
            recUmaSexCD3 = MidB2S(bBuff, start + 417, 1) 'レコード保持馬3 性別コード
            recUmaChokyosiCode3 = MidB2S(bBuff, start + 418, 5) 'レコード保持馬3 調教師コード
            recUmaChokyosiName3 = MidB2S(bBuff, start + 423, 34) 'レコード保持馬3 調教師名
            recUmaFutan3 = MidB2S(bBuff, start + 457, 3) 'レコード保持馬3 負担重量
            recUmaKisyuCode3 = MidB2S(bBuff, start + 460, 5) 'レコード保持馬3 騎手コード
            recUmaKisyuName3 = MidB2S(bBuff, start + 465, 34) 'レコード保持馬3 騎手名
        End Sub
    End Structure
#End Region

#Region "坂路調教 HC"
    ''' <summary>
    ''' Slope training record (58 bytes of data), keyed by training centre, date, time and horse.
    ''' </summary>
    Public Structure HANRO
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        Public tresenKubun As String
        Public chokyoDate As String
        Public chokyoTime As String
        Public kettoNum As String
        Public haronTime4 As String
        Public lapTime4 As String
        Public haronTime3 As String
        Public lapTime3 As String
        Public haronTime2 As String
        Public lapTime2 As String
        Public lapTime1 As String

        ''' <summary>
        ''' The fields alternate a 4-byte cumulative time with a 3-byte lap, and lapTime1 at 55 ends
        ''' at 58, the data length.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別ID
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8) 'データ作成年月日
            tresenKubun = MidB2S(bBuff, start + 11, 1) 'トレセン区分
            chokyoDate = MidB2S(bBuff, start + 12, 8) '調教年月日
            chokyoTime = MidB2S(bBuff, start + 20, 4) '調教時刻
            kettoNum = MidB2S(bBuff, start + 24, 10) '血統登録番号
            ' Each cumulative time runs to the 0 m point, and the lap after it covers that
            ' stretch's first 200 m. For example, haronTime4 covers 800-0 m and lapTime4 covers
            ' 800-600 m.
            haronTime4 = MidB2S(bBuff, start + 34, 4) '4ハロンタイム合計(800M-0M)
            lapTime4 = MidB2S(bBuff, start + 38, 3) 'ラップタイム(800M-600M)
            haronTime3 = MidB2S(bBuff, start + 41, 4) '3ハロンタイム合計(600M-0M)
            lapTime3 = MidB2S(bBuff, start + 45, 3) 'ラップタイム(600M-400M)
            haronTime2 = MidB2S(bBuff, start + 48, 4) '2ハロンタイム合計(400M-0M)
            lapTime2 = MidB2S(bBuff, start + 52, 3) 'ラップタイム(400M-200M)
            lapTime1 = MidB2S(bBuff, start + 55, 3) 'ラップタイム(200M-0M)
        End Sub
    End Structure
#End Region

End Module
