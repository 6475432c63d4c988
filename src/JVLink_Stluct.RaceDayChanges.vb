' Slices fixed-layout byte records about race-day changes into structures whose fields are all
' strings, one structure per record kind. Each SetData takes a byte buffer and a start position
' and fills the fields in declaration order with MidB2S calls; each field's offset is the previous
' field's offset plus its length. Every kind opens with the same header of record spec, data kind,
' make date, year, month-day, venue code, kaiji and nichiji, and most add a race number before the
' announce time. No state is shared between structures, and a repeat SetData call overwrites every
' field. Option Strict Off permits implicit narrowing and late binding across the module.
Option Strict Off
Option Explicit On

Partial Module JVLink_Stluct

    Partial Structure BATAIJYU
        ''' <summary>
        ''' These ten header fields occupy the first 35 bytes of the record, and the horse slots
        ''' follow directly after them.
        ''' </summary>
        Dim recordSpec As String
        Dim dataKubun As String
        Dim makeDate As String
        Dim year As String
        Dim monthDay As String
        Dim jyoCD As String
        Dim kaiji As String
        Dim nichiji As String
        Dim raceNum As String
        Dim happyoTime As String
        ''' <summary>
        ''' Each of the 18 slots holds umaban, bamei, baTaijyu, zogenFugo and zogenSa, with lengths
        ''' 2+36+3+1+3 = 45 bytes, so the slots are evenly spaced through the record.
        ''' </summary>
        Dim umaban1 As String
        Dim bamei1 As String
        Dim baTaijyu1 As String
        Dim zogenFugo1 As String
        Dim zogenSa1 As String
        Dim umaban2 As String
        Dim bamei2 As String
        Dim baTaijyu2 As String
        Dim zogenFugo2 As String
        Dim zogenSa2 As String
        Dim umaban3 As String
        Dim bamei3 As String
        Dim baTaijyu3 As String
        Dim zogenFugo3 As String
        Dim zogenSa3 As String
        Dim umaban4 As String
        Dim bamei4 As String
        Dim baTaijyu4 As String
        Dim zogenFugo4 As String
        Dim zogenSa4 As String
        Dim umaban5 As String
        Dim bamei5 As String
        Dim baTaijyu5 As String
        Dim zogenFugo5 As String
        Dim zogenSa5 As String
        Dim umaban6 As String
        Dim bamei6 As String
        Dim baTaijyu6 As String
        Dim zogenFugo6 As String
        Dim zogenSa6 As String
        Dim umaban7 As String
        Dim bamei7 As String
        Dim baTaijyu7 As String
        Dim zogenFugo7 As String
        Dim zogenSa7 As String
        Dim umaban8 As String
        Dim bamei8 As String
        Dim baTaijyu8 As String
        Dim zogenFugo8 As String
        Dim zogenSa8 As String
        Dim umaban9 As String
        Dim bamei9 As String
        Dim baTaijyu9 As String
        Dim zogenFugo9 As String
        Dim zogenSa9 As String
        Dim umaban10 As String
        Dim bamei10 As String
        Dim baTaijyu10 As String
        Dim zogenFugo10 As String
        Dim zogenSa10 As String
        Dim umaban11 As String
        Dim bamei11 As String
        Dim baTaijyu11 As String
        Dim zogenFugo11 As String
        Dim zogenSa11 As String
        Dim umaban12 As String
        Dim bamei12 As String
        Dim baTaijyu12 As String
        Dim zogenFugo12 As String
        Dim zogenSa12 As String
        Dim umaban13 As String
        Dim bamei13 As String
        Dim baTaijyu13 As String
        Dim zogenFugo13 As String
        Dim zogenSa13 As String
        Dim umaban14 As String
        Dim bamei14 As String
        Dim baTaijyu14 As String
        Dim zogenFugo14 As String
        Dim zogenSa14 As String
        Dim umaban15 As String
        Dim bamei15 As String
        Dim baTaijyu15 As String
        Dim zogenFugo15 As String
        Dim zogenSa15 As String
        Dim umaban16 As String
        Dim bamei16 As String
        Dim baTaijyu16 As String
        Dim zogenFugo16 As String
        Dim zogenSa16 As String
        Dim umaban17 As String
        Dim bamei17 As String
        Dim baTaijyu17 As String
        Dim zogenFugo17 As String
        Dim zogenSa17 As String
        Dim umaban18 As String
        Dim bamei18 As String
        Dim baTaijyu18 As String
        Dim zogenFugo18 As String
        Dim zogenSa18 As String
        ''' <summary>
        ''' Reads 35 header bytes plus 18 slots of 45 bytes, a span of 845 bytes from start, so the
        ''' buffer must hold that many bytes past start for the last slot to be read in full. All
        ''' offsets are relative to start, which lets one buffer carry a record at any position.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            ' The header offsets chain by length: 0+2 = 2, 2+1 = 3, 3+8 = 11, 11+4 = 15, and so on
            ' up to happyoTime at 27, which ends at 35.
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
            ' Slot n starts at 35 + 45*(n-1). Slot 1 therefore starts at 35, and its fields fall
            ' at 35, 37, 73, 76 and 77.
            umaban1 = MidB2S(bBuff, start + 35, 2)
            bamei1 = MidB2S(bBuff, start + 37, 36)
            baTaijyu1 = MidB2S(bBuff, start + 73, 3)
            zogenFugo1 = MidB2S(bBuff, start + 76, 1)
            zogenSa1 = MidB2S(bBuff, start + 77, 3)
            umaban2 = MidB2S(bBuff, start + 80, 2)
            bamei2 = MidB2S(bBuff, start + 82, 36)
            baTaijyu2 = MidB2S(bBuff, start + 118, 3)
            zogenFugo2 = MidB2S(bBuff, start + 121, 1)
            zogenSa2 = MidB2S(bBuff, start + 122, 3)
            umaban3 = MidB2S(bBuff, start + 125, 2)
            bamei3 = MidB2S(bBuff, start + 127, 36)
            baTaijyu3 = MidB2S(bBuff, start + 163, 3)
            zogenFugo3 = MidB2S(bBuff, start + 166, 1)
            zogenSa3 = MidB2S(bBuff, start + 167, 3)
            umaban4 = MidB2S(bBuff, start + 170, 2)
            bamei4 = MidB2S(bBuff, start + 172, 36)
            baTaijyu4 = MidB2S(bBuff, start + 208, 3)
            zogenFugo4 = MidB2S(bBuff, start + 211, 1)
            zogenSa4 = MidB2S(bBuff, start + 212, 3)
            umaban5 = MidB2S(bBuff, start + 215, 2)
            bamei5 = MidB2S(bBuff, start + 217, 36)
            baTaijyu5 = MidB2S(bBuff, start + 253, 3)
            zogenFugo5 = MidB2S(bBuff, start + 256, 1)
            zogenSa5 = MidB2S(bBuff, start + 257, 3)
            umaban6 = MidB2S(bBuff, start + 260, 2)
            bamei6 = MidB2S(bBuff, start + 262, 36)
            baTaijyu6 = MidB2S(bBuff, start + 298, 3)
            zogenFugo6 = MidB2S(bBuff, start + 301, 1)
            zogenSa6 = MidB2S(bBuff, start + 302, 3)
            umaban7 = MidB2S(bBuff, start + 305, 2)
            bamei7 = MidB2S(bBuff, start + 307, 36)
            baTaijyu7 = MidB2S(bBuff, start + 343, 3)
            zogenFugo7 = MidB2S(bBuff, start + 346, 1)
            zogenSa7 = MidB2S(bBuff, start + 347, 3)
            umaban8 = MidB2S(bBuff, start + 350, 2)
            bamei8 = MidB2S(bBuff, start + 352, 36)
            baTaijyu8 = MidB2S(bBuff, start + 388, 3)
            zogenFugo8 = MidB2S(bBuff, start + 391, 1)
            zogenSa8 = MidB2S(bBuff, start + 392, 3)
            umaban9 = MidB2S(bBuff, start + 395, 2)
            bamei9 = MidB2S(bBuff, start + 397, 36)
            baTaijyu9 = MidB2S(bBuff, start + 433, 3)
            zogenFugo9 = MidB2S(bBuff, start + 436, 1)
            zogenSa9 = MidB2S(bBuff, start + 437, 3)
            umaban10 = MidB2S(bBuff, start + 440, 2)
            bamei10 = MidB2S(bBuff, start + 442, 36)
            baTaijyu10 = MidB2S(bBuff, start + 478, 3)
            zogenFugo10 = MidB2S(bBuff, start + 481, 1)
            zogenSa10 = MidB2S(bBuff, start + 482, 3)
            umaban11 = MidB2S(bBuff, start + 485, 2)
            bamei11 = MidB2S(bBuff, start + 487, 36)
            baTaijyu11 = MidB2S(bBuff, start + 523, 3)
            zogenFugo11 = MidB2S(bBuff, start + 526, 1)
            zogenSa11 = MidB2S(bBuff, start + 527, 3)
            umaban12 = MidB2S(bBuff, start + 530, 2)
            bamei12 = MidB2S(bBuff, start + 532, 36)
            baTaijyu12 = MidB2S(bBuff, start + 568, 3)
            zogenFugo12 = MidB2S(bBuff, start + 571, 1)
            zogenSa12 = MidB2S(bBuff, start + 572, 3)
            umaban13 = MidB2S(bBuff, start + 575, 2)
            bamei13 = MidB2S(bBuff, start + 577, 36)
            baTaijyu13 = MidB2S(bBuff, start + 613, 3)
            zogenFugo13 = MidB2S(bBuff, start + 616, 1)
            zogenSa13 = MidB2S(bBuff, start + 617, 3)
            umaban14 = MidB2S(bBuff, start + 620, 2)
            bamei14 = MidB2S(bBuff, start + 622, 36)
            baTaijyu14 = MidB2S(bBuff, start + 658, 3)
            zogenFugo14 = MidB2S(bBuff, start + 661, 1)
            zogenSa14 = MidB2S(bBuff, start + 662, 3)
            umaban15 = MidB2S(bBuff, start + 665, 2)
            bamei15 = MidB2S(bBuff, start + 667, 36)
            baTaijyu15 = MidB2S(bBuff, start + 703, 3)
            zogenFugo15 = MidB2S(bBuff, start + 706, 1)
            zogenSa15 = MidB2S(bBuff, start + 707, 3)
            umaban16 = MidB2S(bBuff, start + 710, 2)
            bamei16 = MidB2S(bBuff, start + 712, 36)
            baTaijyu16 = MidB2S(bBuff, start + 748, 3)
            zogenFugo16 = MidB2S(bBuff, start + 751, 1)
            zogenSa16 = MidB2S(bBuff, start + 752, 3)
            umaban17 = MidB2S(bBuff, start + 755, 2)
            bamei17 = MidB2S(bBuff, start + 757, 36)
            baTaijyu17 = MidB2S(bBuff, start + 793, 3)
            zogenFugo17 = MidB2S(bBuff, start + 796, 1)
            zogenSa17 = MidB2S(bBuff, start + 797, 3)
            ' Slot 18 starts at 35 + 45*17 = 800, and its zogenSa ends at 842+3 = 845, the last
            ' byte this method reads.
            umaban18 = MidB2S(bBuff, start + 800, 2)
            bamei18 = MidB2S(bBuff, start + 802, 36)
            baTaijyu18 = MidB2S(bBuff, start + 838, 3)
            zogenFugo18 = MidB2S(bBuff, start + 841, 1)
            zogenSa18 = MidB2S(bBuff, start + 842, 3)
        End Sub
    End Structure

    ''' <summary>
    ''' Weather and going change record. Unlike the other kinds it carries no race number, so its
    ''' header is 33 bytes rather than 35, and the whole record spans 40 bytes.
    ''' </summary>
    Structure TENKO_BABA
        Dim recordSpec As String 'レコード種別ID "WE"
        Dim dataKubun As String
        Dim makeDate As String
        Dim year As String
        Dim monthDay As String
        Dim jyoCD As String
        Dim kaiji As String
        Dim nichiji As String
        ''' <summary>
        ''' Because raceNum is absent, happyoTime sits at 25 here instead of 27, and every later
        ''' offset is two bytes lower than in the race-level records.
        ''' </summary>
        Dim happyoTime As String
        Dim henkoID As String '変更識別:　1:変更なし 2:変更あり
        Dim atoTenkoCD As String '変更後天候状態コード：1:晴 2:曇 3:雨 4:小雨 5:雪 6:小雪
        Dim atoSibaBabaCD As String '変更後の馬場状態コード：1:良 2:稍重 3:重 4:不良
        Dim atoDirtBabaCD As String '変更後の馬場状態コード：1:良 2:稍重 3:重 4:不良
        Dim maeTenkoCD As String '変更前天候状態コード：1:晴 2:曇 3:雨 4:小雨 5:雪 6:小雪
        Dim maeSibaBabaCD As String '変更前の馬場状態コード：1:良 2：稍重 3：重 4:不良
        Dim maeDirtBabaCD As String '変更前の馬場状態コード：1:良 2：稍重 3：重 4:不良
        ''' <summary>
        ''' Reads a 40-byte span from start. The codes are kept as single-character strings, so
        ''' comparisons against the listed code values must use strings, not numbers.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            recordSpec = MidB2S(bBuff, start + 0, 2) 'レコード種別 = WE'
            dataKubun = MidB2S(bBuff, start + 2, 1) 'データ区分'
            makeDate = MidB2S(bBuff, start + 3, 8)
            year = MidB2S(bBuff, start + 11, 4)
            monthDay = MidB2S(bBuff, start + 15, 4)
            jyoCD = MidB2S(bBuff, start + 19, 2)
            kaiji = MidB2S(bBuff, start + 21, 2)
            nichiji = MidB2S(bBuff, start + 23, 2)
            happyoTime = MidB2S(bBuff, start + 25, 8) '発表月日時分'
            henkoID = MidB2S(bBuff, start + 33, 1) '変更識別 1:変更なし 2:変更あり'
            ' The six condition codes are one byte each at 34 to 39. All three after-change codes
            ' come before the three before-change codes, so the two groups cannot be read as
            ' alternating pairs.
            atoTenkoCD = MidB2S(bBuff, start + 34, 1) '変更後天候状態コード:1:晴 2:曇 3:雨 4:小雨 5:雪 6:小雪'
            atoSibaBabaCD = MidB2S(bBuff, start + 35, 1) '変更後馬場状態コード:1:良 2:稍重 3:重 4:不良'
            atoDirtBabaCD = MidB2S(bBuff, start + 36, 1) '変更後馬場状態コード:1:良 2:稍重 3:重 4:不良'
            maeTenkoCD = MidB2S(bBuff, start + 37, 1) '変更前天候状態コード 1:晴 2:曇 3:雨 4:小雨 5:雪 6:小雪'
            maeSibaBabaCD = MidB2S(bBuff, start + 38, 1) '変更前馬場状態コード:1:良 2:稍重 3:重 4:不良'
            maeDirtBabaCD = MidB2S(bBuff, start + 39, 1) '変更前馬場状態コード:1:良 2:稍重 3:重 4:不良'
        End Sub
    End Structure

    ''' <summary>
    ''' Cancellation or exclusion record for a single horse. It uses the 35-byte race-level header
    ''' followed by one horse identity and a reason code.
    ''' </summary>
    Structure TORIKESI_JYOGAI
        Dim recordSpec As String
        Dim dataKubun As String
        Dim makeDate As String
        Dim year As String
        Dim monthDay As String
        Dim jyoCD As String
        Dim kaiji As String
        Dim nichiji As String
        Dim raceNum As String
        Dim happyoTime As String
        Dim umaban As String
        Dim bamei As String
        Dim jiyuKubun As String ' 事由区分   文字数3
        ''' <summary>
        ''' Reads a 76-byte span from start: 35 header bytes, then 2 + 36 + 3 bytes of horse data.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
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
            ' umaban and bamei have the same offsets and lengths (35/2 and 37/36) as the first
            ' slot in BATAIJYU, so the same horse identity can be read from either record kind.
            umaban = MidB2S(bBuff, start + 35, 2)
            bamei = MidB2S(bBuff, start + 37, 36)
            jiyuKubun = MidB2S(bBuff, start + 73, 3) ' 事由区分   文字数3
        End Sub
    End Structure

    ''' <summary>
    ''' Jockey change record for one horse. After the 35-byte header and horse identity come two
    ''' 43-byte groups of weight, jockey code, jockey name and minarai code: first the after-change
    ''' values, then the before-change values.
    ''' </summary>
    Structure KISYU_CHANGE
        Dim recordSpec As String
        Dim dataKubun As String
        Dim makeDate As String
        Dim year As String
        Dim monthDay As String
        Dim jyoCD As String
        Dim kaiji As String
        Dim nichiji As String
        Dim raceNum As String
        Dim happyoTime As String
        Dim umaban As String
        Dim bamei As String
        Dim atoFutan As String
        Dim atoKisyuCode As String ' ※「全て半角空白」の場合あり
        Dim atoKisyuName As String ' ※「全て半角空白」の場合あり
        Dim atoMinaraiCD As String
        Dim maeFutan As String
        Dim maeKisyuCode As String ' ※「全て半角空白」の場合あり
        Dim maeKisyuName As String ' ※「全て半角空白」の場合あり
        Dim maeMinaraiCD As String
        ''' <summary>
        ''' Reads a 159-byte span from start. The jockey code and name fields may be entirely
        ''' half-width spaces, as the field comments note, so callers that test for a present value
        ''' must allow for blanks.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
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
            umaban = MidB2S(bBuff, start + 35, 2)
            bamei = MidB2S(bBuff, start + 37, 36)
            ' The after-change group begins at 73, right after bamei ends at 37+36 = 73, and runs
            ' 3+5+34+1 = 43 bytes to 115.
            atoFutan = MidB2S(bBuff, start + 73, 3)
            atoKisyuCode = MidB2S(bBuff, start + 76, 5) '※「全て半角空白」の場合あり'
            atoKisyuName = MidB2S(bBuff, start + 81, 34) '※「全て半角空白」の場合あり'
            atoMinaraiCD = MidB2S(bBuff, start + 115, 1)
            ' The before-change group starts at 116 = 73 + 43 and repeats the same 3/5/34/1
            ' layout, so maeMinaraiCD at 158 is the final byte.
            maeFutan = MidB2S(bBuff, start + 116, 3)
            maeKisyuCode = MidB2S(bBuff, start + 119, 5) '※「全て半角空白」の場合あり'
            maeKisyuName = MidB2S(bBuff, start + 124, 34) '※「全て半角空白」の場合あり'
            maeMinaraiCD = MidB2S(bBuff, start + 158, 1)
        End Sub
    End Structure

    ''' <summary>
    ''' Post-time change record. Hour and minute are stored as separate two-character fields, first
    ''' the new time and then the old one.
    ''' </summary>
    Structure HASSOU_JIKOKU_CHANGE
        Dim recordSpec As String
        Dim dataKubun As String
        Dim makeDate As String
        Dim year As String
        Dim monthDay As String
        Dim jyoCD As String
        Dim kaiji As String
        Dim nichiji As String
        Dim raceNum As String
        Dim happyoTime As String
        Dim atoJi As String
        Dim atoFun As String
        Dim maeJi As String
        Dim maeFun As String
        ''' <summary>
        ''' Reads a 43-byte span from start. Hours and minutes remain strings, so callers must join
        ''' or convert them to get a usable time value.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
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
            ' The new time is at 35 and 37 and the old time at 39 and 41. For example, new hour
            ' "15" and minute "40" would sit in bytes 35–38.
            atoJi = MidB2S(bBuff, start + 35, 2)
            atoFun = MidB2S(bBuff, start + 37, 2)
            maeJi = MidB2S(bBuff, start + 39, 2)
            maeFun = MidB2S(bBuff, start + 41, 2)
        End Sub
    End Structure

    ''' <summary>
    ''' Course change record. It holds a 4-byte distance and a 2-byte track code for the new course,
    ''' the same pair for the old course, and a one-byte reason code at the end.
    ''' </summary>
    Structure COURSE_CHANGE
        Dim recordSpec As String
        Dim dataKubun As String
        Dim makeDate As String
        Dim year As String
        Dim monthDay As String
        Dim jyoCD As String
        Dim kaiji As String
        Dim nichiji As String
        Dim raceNum As String
        Dim happyoTime As String
        Dim atoKyori As String
        Dim atoTruckCD As String
        Dim maeKyori As String
        Dim maeTruckCD As String
        Dim jiyuCD As String
        ''' <summary>
        ''' Reads a 48-byte span from start: the 35-byte header plus 6 + 6 + 1 bytes.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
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
            ' Distance comes before track code in both groups: the new pair is at 35 and 39, the
            ' old pair at 41 and 45, and each group takes 4+2 = 6 bytes.
            atoKyori = MidB2S(bBuff, start + 35, 4)
            atoTruckCD = MidB2S(bBuff, start + 39, 2)
            maeKyori = MidB2S(bBuff, start + 41, 4)
            maeTruckCD = MidB2S(bBuff, start + 45, 2)
            ' The reason code follows the old track code, 45+2 = 47, and is the only field after
            ' the before-change group.
            jiyuCD = MidB2S(bBuff, start + 47, 1)
        End Sub
    End Structure

    Partial Structure MINING
        ''' <summary>
        ''' The race-level header is followed by 18 horse groups. Each group holds umaban, dMTime
        ''' and two dMGosa fields with P and M suffixes. No byte layout for these fields appears in
        ''' this file.
        ''' </summary>
        Dim recordSpec As String
        Dim dataKubun As String
        Dim makeDate As String
        Dim year As String
        Dim monthDay As String
        Dim jyoCD As String
        Dim kaiji As String
        Dim nichiji As String
        Dim raceNum As String
        ''' <summary>
        ''' makeHM takes the header position that happyoTime holds in the other race-level records.
        ''' </summary>
        Dim makeHM As String
        ''' <summary>
        ''' Each group is numbered 1 to 18 in step with the numbered fields in BATAIJYU, with an
        ''' umaban to identify the horse in each group.
        ''' </summary>
        Dim umaban1 As String
        Dim dMTime1 As String
        Dim dMGosaP1 As String
        Dim dMGosaM1 As String
        Dim umaban2 As String
        Dim dMTime2 As String
        Dim dMGosaP2 As String
        Dim dMGosaM2 As String
        Dim umaban3 As String
        Dim dMTime3 As String
        Dim dMGosaP3 As String
        Dim dMGosaM3 As String
        Dim umaban4 As String
        Dim dMTime4 As String
        Dim dMGosaP4 As String
        Dim dMGosaM4 As String
        Dim umaban5 As String
        Dim dMTime5 As String
        Dim dMGosaP5 As String
        Dim dMGosaM5 As String
        Dim umaban6 As String
        Dim dMTime6 As String
        Dim dMGosaP6 As String
        Dim dMGosaM6 As String
        Dim umaban7 As String
        Dim dMTime7 As String
        Dim dMGosaP7 As String
        Dim dMGosaM7 As String
        Dim umaban8 As String
        Dim dMTime8 As String
        Dim dMGosaP8 As String
        Dim dMGosaM8 As String
        Dim umaban9 As String
        Dim dMTime9 As String
        Dim dMGosaP9 As String
        Dim dMGosaM9 As String
        Dim umaban10 As String
        Dim dMTime10 As String
        Dim dMGosaP10 As String
        Dim dMGosaM10 As String
        Dim umaban11 As String
        Dim dMTime11 As String
        Dim dMGosaP11 As String
        Dim dMGosaM11 As String
        Dim umaban12 As String
        Dim dMTime12 As String
        Dim dMGosaP12 As String
        Dim dMGosaM12 As String
        Dim umaban13 As String
        Dim dMTime13 As String
        Dim dMGosaP13 As String
        Dim dMGosaM13 As String
        Dim umaban14 As String
        Dim dMTime14 As String
        Dim dMGosaP14 As String
        Dim dMGosaM14 As String
        Dim umaban15 As String
        Dim dMTime15 As String
        Dim dMGosaP15 As String
        Dim dMGosaM15 As String
        Dim umaban16 As String
        Dim dMTime16 As String
        Dim dMGosaP16 As String
        Dim dMGosaM16 As String
        Dim umaban17 As String
        Dim dMTime17 As String
        Dim dMGosaP17 As String
        Dim dMGosaM17 As String
        Dim umaban18 As String
        Dim dMTime18 As String
        Dim dMGosaP18 As String
        Dim dMGosaM18 As String
    End Structure

End Module
