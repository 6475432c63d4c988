''' <summary>
''' Turns fixed-width byte records into structures of string fields, with one SetData method per
''' record layout. Each SetData reads every field with MidB2S at start plus a constant offset and a
''' fixed length, so each field begins where the previous one ends. TOKU_RACE and RACE read the same
''' header and race names up to offset 614 and then diverge. UMA_RACE reads a per-horse result
''' block, and TOKU reads a short per-horse entry block. TOKU takes its date and race key from a
''' TOKU_RACE, so that race must be filled before the horse entries belonging to it. No value is
''' converted, trimmed or checked here; every field stays a string.
''' </summary>
Module JVLink_Stluct

    ' RACE(特別登録馬用) レースデータ
    Partial Public Structure TOKU_RACE



        ''' <summary>
        ''' Parses a 655-byte block beginning at start: the last field, torokuTosu, begins at 652
        ''' and is 3 bytes long. Offsets 0 to 613 match RACE.SetData exactly, so the header and race
        ''' key come from the same positions in both layouts.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            ' recordSpec, dataKubun and makeDate fill offsets 0 to 10. Each start is the previous
            ' start plus its length, e.g. 3 + 8 = 11, where year begins.
            Me.recordSpec = MidB2S(bBuff, start + 0, 2)
            Me.dataKubun = MidB2S(bBuff, start + 2, 1)
            Me.makeDate = MidB2S(bBuff, start + 3, 8)

            ' year, monthDay, jyoCD, kaiji, nichiji and raceNum occupy offsets 11 to 26.
            ' TOKU.SetData copies these six, plus makeDate, from this structure.
            Me.year = MidB2S(bBuff, start + 11, 4)
            Me.monthDay = MidB2S(bBuff, start + 15, 4)
            Me.jyoCD = MidB2S(bBuff, start + 19, 2)
            Me.kaiji = MidB2S(bBuff, start + 21, 2)
            Me.nichiji = MidB2S(bBuff, start + 23, 2)
            Me.raceNum = MidB2S(bBuff, start + 25, 2)

            Me.youbiCD = MidB2S(bBuff, start + 27, 1)
            Me.tokuNum = MidB2S(bBuff, start + 28, 4)

            ' Three 60-byte Japanese name fields come first, then three 120-byte fields: 32 + 3 ×
            ' 60 = 212 and 212 + 3 × 120 = 572, where ryakusyo10 starts.
            Me.hondai = MidB2S(bBuff, start + 32, 60)
            Me.fukudai = MidB2S(bBuff, start + 92, 60)
            Me.kakko = MidB2S(bBuff, start + 152, 60)
            Me.hondaiEng = MidB2S(bBuff, start + 212, 120)
            Me.fukudaiEng = MidB2S(bBuff, start + 332, 120)
            Me.kakkoEng = MidB2S(bBuff, start + 452, 120)

            Me.ryakusyo10 = MidB2S(bBuff, start + 572, 20)
            Me.ryakusyo6 = MidB2S(bBuff, start + 592, 12)
            Me.ryakusyo3 = MidB2S(bBuff, start + 604, 6)

            Me.kubun = MidB2S(bBuff, start + 610, 1)
            Me.nkai = MidB2S(bBuff, start + 611, 3)

            ' This layout has no gradeCDBefore byte, so syubetuCD sits at 615 rather than at 616
            ' as in RACE, and the codes after it are one byte earlier than there.
            Me.gradeCD = MidB2S(bBuff, start + 614, 1)
            Me.syubetuCD = MidB2S(bBuff, start + 615, 2)
            Me.kigoCD = MidB2S(bBuff, start + 617, 3)
            Me.jyuryoCD = MidB2S(bBuff, start + 620, 1)
            ' Five 3-byte condition codes cover 621 to 635. With no jyokenName in this layout,
            ' kyori follows directly at 636 instead of at 697 as in RACE.
            Me.jyokenCD1 = MidB2S(bBuff, start + 621, 3)
            Me.jyokenCD2 = MidB2S(bBuff, start + 624, 3)
            Me.jyokenCD3 = MidB2S(bBuff, start + 627, 3)
            Me.jyokenCD4 = MidB2S(bBuff, start + 630, 3)
            Me.jyokenCD5 = MidB2S(bBuff, start + 633, 3)
            Me.kyori = MidB2S(bBuff, start + 636, 4)
            Me.trackCD = MidB2S(bBuff, start + 640, 2)
            Me.courseKubunCD = MidB2S(bBuff, start + 642, 2)

            ' handiDate (8 bytes) and torokuTosu (3 bytes) close the block at 655. torokuTosu is 3
            ' bytes wide here but 2 bytes wide in RACE, where it sits at 881.
            Me.handiDate = MidB2S(bBuff, start + 644, 8)
            Me.torokuTosu = MidB2S(bBuff, start + 652, 3)

        End Sub

    End Structure


    ' TOKU(特別登録馬用) 出走予定馬データ
    Public Structure TOKU
        ''' <summary>
        ''' These seven fields are never read from the horse block. SetData copies them from the
        ''' parent TOKU_RACE, so every TOKU filled from the same parent carries the same values.
        ''' </summary>
        Dim makeDate As String ' データ作成年月日
        Dim year As String ' データ開催年
        Dim monthDay As String ' データ開催月日
        Dim jyoCD As String ' 競馬場コード
        Dim kaiji As String ' 開催回[第N回]
        Dim nichiji As String '開催日目[N日目]
        Dim raceNum As String ' レース番号

        ''' <summary>
        ''' The fields from here on come from the 70-byte horse block itself, at offsets 0 to 69
        ''' relative to start.
        ''' </summary>
        Dim num As String ' 番号
        Dim kettoNum As String ' 血統登録番号
        Dim bamei As String ' 馬名
        Dim umaKigoCD As String ' 馬記号コード
        Dim sexCD As String ' 性別コード
        Dim tozaiCD As String ' 東西所属コード
        Dim chokyosiCode As String ' 調教師コード
        Dim chokyosiRyakusyo As String ' 調教師名[略称]
        Dim futan As String ' 負担重量(min500kg-max999kg)
        ''' <summary>
        ''' Holds the single byte at offset 69, the last byte of the horse block.
        ''' </summary>
        Dim koryu As String

        ''' <summary>
        ''' Fills the race key from parent and the horse data from bBuff at start; parent is passed
        ''' ByRef but only read. If parent's SetData has not run, the copied fields take parent's
        ''' current values, which for a structure never filled are the String defaults.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As TOKU_RACE)
            Me.makeDate = parent.makeDate
            Me.year = parent.year
            Me.monthDay = parent.monthDay
            Me.jyoCD = parent.jyoCD
            Me.kaiji = parent.kaiji
            Me.nichiji = parent.nichiji
            Me.raceNum = parent.raceNum

            ' Offsets are relative to start, independent of where parent was parsed. num 3,
            ' kettoNum 10 and bamei 36 end at 49; the trainer code (5) and name (8) span 53 to 65;
            ' futan fills 66 to 68.
            Me.num = MidB2S(bBuff, start + 0, 3)
            Me.kettoNum = MidB2S(bBuff, start + 3, 10)
            Me.bamei = MidB2S(bBuff, start + 13, 36)
            Me.umaKigoCD = MidB2S(bBuff, start + 49, 2)
            Me.sexCD = MidB2S(bBuff, start + 51, 1)
            Me.tozaiCD = MidB2S(bBuff, start + 52, 1)
            Me.chokyosiCode = MidB2S(bBuff, start + 53, 5)
            Me.chokyosiRyakusyo = MidB2S(bBuff, start + 58, 8)
            Me.futan = MidB2S(bBuff, start + 66, 3)
            Me.koryu = MidB2S(bBuff, start + 69, 1)

        End Sub

    End Structure

    ' RACE(出走馬除く) レースデータ
    Public Structure RACE
        ''' <summary>
        ''' Each field holds the raw string read by SetData. Every ...Before field has its own bytes
        ''' immediately after its current value, e.g. gradeCDBefore at 615 right after gradeCD at
        ''' 614.
        ''' </summary>
        Dim recordSpec As String ' レコードフォーマット
        Dim dataKubun As String ' データ区分
        Dim makeDate As String ' データ作成年月日

        Dim year As String ' 開催年
        Dim monthDay As String ' 開催月日
        Dim jyoCD As String ' 競馬場コード
        Dim kaiji As String ' 開催回[第N回]
        Dim nichiji As String '開催日目[N日目]
        Dim raceNum As String ' レース番号

        Dim youbiCD As String ' 曜日コード
        Dim tokuNum As String ' 特別競走番号

        Dim hondai As String ' 競走名本題
        Dim fukudai As String ' 競走名副題
        Dim kakko As String ' 競走名カッコ内
        Dim hondaiEng As String ' 競走名本題欧字
        Dim fukudaiEng As String ' 競走名副題欧字
        Dim kakkoEng As String ' 競走名カッコ内欧字

        Dim ryakusyo10 As String ' 競走名略称10
        Dim ryakusyo6 As String ' 競走名略称6
        Dim ryakusyo3 As String ' 競走名略称３

        Dim kubun As String ' 競走名区分
        Dim nkai As String ' 競走記号[第N回]

        Dim gradeCD As String ' グレードコード
        Dim gradeCDBefore As String ' グレードコード変更前
        Dim syubetuCD As String ' 競走種別コード
        Dim kigoCD As String ' 競走記号コード
        Dim jyuryoCD As String ' 重量種別コード
        Dim jyokenCD1 As String ' 競走条件コード
        Dim jyokenCD2 As String ' 競走条件コード
        Dim jyokenCD3 As String ' 競走条件コード
        Dim jyokenCD4 As String ' 競走条件コード
        Dim jyokenCD5 As String ' 競走条件コード
        Dim jyokenName As String ' 競走条件名称
        Dim kyori As String ' 距離
        Dim kyoriBefore As String ' 距離変更前
        Dim trackCD As String ' トラックコード
        Dim trackCDBefore As String ' トラックコード変更前
        Dim courseKubunCD As String ' コース区分
        Dim courseKubunCDBefore As String ' コース区分変更前


        ''' <summary>
        ''' There are seven honsyokin values but only five honsyokinBefore, and five fukasyokin
        ''' against three fukasyokinBefore. SetData reads each of them as 8 bytes.
        ''' </summary>
        Dim honsyokin1 As String ' 本賞金
        Dim honsyokin2 As String ' 本賞金
        Dim honsyokin3 As String ' 本賞金
        Dim honsyokin4 As String ' 本賞金
        Dim honsyokin5 As String ' 本賞金
        Dim honsyokin6 As String ' 本賞金
        Dim honsyokin7 As String ' 本賞金
        Dim honsyokinBefore1 As String ' 本賞金変更前
        Dim honsyokinBefore2 As String ' 本賞金変更前
        Dim honsyokinBefore3 As String ' 本賞金変更前
        Dim honsyokinBefore4 As String ' 本賞金変更前
        Dim honsyokinBefore5 As String ' 本賞金変更前

        Dim fukasyokin1 As String ' 付加賞金
        Dim fukasyokin2 As String ' 付加賞金
        Dim fukasyokin3 As String ' 付加賞金
        Dim fukasyokin4 As String ' 付加賞金
        Dim fukasyokin5 As String ' 付加賞金
        Dim fukasyokinBefore1 As String ' 付加賞金変更前
        Dim fukasyokinBefore2 As String ' 付加賞金変更前
        Dim fukasyokinBefore3 As String ' 付加賞金変更前

        Dim hassoTime As String ' 発走時刻
        Dim hassoTimeBefore As String ' 発走時刻変更前
        Dim torokuTosu As String ' 登録頭数
        Dim syussoTosu As String ' 出走頭数
        Dim nyusenTosu As String ' 入線頭数

        Dim tenkoCD As String ' 天候コード
        Dim sibaBabaCD As String ' 芝馬場状態コード
        Dim dirtBabaCD As String ' ダート馬場状態コード

        ''' <summary>
        ''' SetData reads the twenty-five 3-byte lap fields back to back with no gaps.
        ''' </summary>
        Dim lapTime1 As String ' ラップタイム
        Dim lapTime2 As String ' ラップタイム
        Dim lapTime3 As String ' ラップタイム
        Dim lapTime4 As String ' ラップタイム
        Dim lapTime5 As String ' ラップタイム
        Dim lapTime6 As String ' ラップタイム
        Dim lapTime7 As String ' ラップタイム
        Dim lapTime8 As String ' ラップタイム
        Dim lapTime9 As String ' ラップタイム
        Dim lapTime10 As String ' ラップタイム
        Dim lapTime11 As String ' ラップタイム
        Dim lapTime12 As String ' ラップタイム
        Dim lapTime13 As String ' ラップタイム
        Dim lapTime14 As String ' ラップタイム
        Dim lapTime15 As String ' ラップタイム
        Dim lapTime16 As String ' ラップタイム
        Dim lapTime17 As String ' ラップタイム
        Dim lapTime18 As String ' ラップタイム
        Dim lapTime19 As String ' ラップタイム
        Dim lapTime20 As String ' ラップタイム
        Dim lapTime21 As String ' ラップタイム
        Dim lapTime22 As String ' ラップタイム
        Dim lapTime23 As String ' ラップタイム
        Dim lapTime24 As String ' ラップタイム
        Dim lapTime25 As String ' ラップタイム

        Dim syogaiMileTime As String ' 障害マイルタイム
        Dim haronTimeS3 As String ' 前３ハロンタイム
        Dim haronTimeS4 As String ' 前４ハロンタイム
        Dim haronTimeL3 As String ' 後３ハロンタイム
        Dim haronTimeL4 As String ' 後４ハロンタイム

        ''' <summary>
        ''' There are four groups of corner, syukaisu and jyuni, each 72 bytes in SetData (1 + 1 +
        ''' 70).
        ''' </summary>
        Dim corner1 As String ' コーナー順位
        Dim syukaisu1 As String ' 周回数
        Dim jyuni1 As String ' 各通過順位
        Dim corner2 As String ' コーナー順位
        Dim syukaisu2 As String ' 周回数
        Dim jyuni2 As String ' 各通過順位
        Dim corner3 As String ' コーナー順位
        Dim syukaisu3 As String ' 周回数
        Dim jyuni3 As String ' 各通過順位
        Dim corner4 As String ' コーナー順位
        Dim syukaisu4 As String ' 周回数
        Dim jyuni4 As String ' 各通過順位

        Dim recordUpKubun As String ' レコード種別区分

        ''' <summary>
        ''' Parses a 1270-byte block beginning at start: recordUpKubun, the last field, is at 1269
        ''' with length 1. Offsets 0 to 614 match TOKU_RACE.SetData; from 615 onward this layout has
        ''' its own positions.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            Me.recordSpec = MidB2S(bBuff, start + 0, 2)
            Me.dataKubun = MidB2S(bBuff, start + 2, 1)
            Me.makeDate = MidB2S(bBuff, start + 3, 8)

            Me.year = MidB2S(bBuff, start + 11, 4)
            Me.monthDay = MidB2S(bBuff, start + 15, 4)
            Me.jyoCD = MidB2S(bBuff, start + 19, 2)
            Me.kaiji = MidB2S(bBuff, start + 21, 2)
            Me.nichiji = MidB2S(bBuff, start + 23, 2)
            Me.raceNum = MidB2S(bBuff, start + 25, 2)

            Me.youbiCD = MidB2S(bBuff, start + 27, 1)
            Me.tokuNum = MidB2S(bBuff, start + 28, 4)

            Me.hondai = MidB2S(bBuff, start + 32, 60)
            Me.fukudai = MidB2S(bBuff, start + 92, 60)
            Me.kakko = MidB2S(bBuff, start + 152, 60)
            Me.hondaiEng = MidB2S(bBuff, start + 212, 120)
            Me.fukudaiEng = MidB2S(bBuff, start + 332, 120)
            Me.kakkoEng = MidB2S(bBuff, start + 452, 120)

            Me.ryakusyo10 = MidB2S(bBuff, start + 572, 20)
            Me.ryakusyo6 = MidB2S(bBuff, start + 592, 12)
            Me.ryakusyo3 = MidB2S(bBuff, start + 604, 6)

            Me.kubun = MidB2S(bBuff, start + 610, 1)
            Me.nkai = MidB2S(bBuff, start + 611, 3)

            Me.gradeCD = MidB2S(bBuff, start + 614, 1)
            ' gradeCDBefore takes offset 615, which is why syubetuCD and everything after it sit
            ' one byte later than in TOKU_RACE.
            Me.gradeCDBefore = MidB2S(bBuff, start + 615, 1)
            Me.syubetuCD = MidB2S(bBuff, start + 616, 2)
            Me.kigoCD = MidB2S(bBuff, start + 618, 3)
            Me.jyuryoCD = MidB2S(bBuff, start + 621, 1)
            Me.jyokenCD1 = MidB2S(bBuff, start + 622, 3)
            Me.jyokenCD2 = MidB2S(bBuff, start + 625, 3)
            Me.jyokenCD3 = MidB2S(bBuff, start + 628, 3)
            Me.jyokenCD4 = MidB2S(bBuff, start + 631, 3)
            Me.jyokenCD5 = MidB2S(bBuff, start + 634, 3)
            ' jyokenName's 60 bytes (637 to 696) push kyori to 697, whereas TOKU_RACE has kyori at
            ' 636.
            Me.jyokenName = MidB2S(bBuff, start + 637, 60)
            Me.kyori = MidB2S(bBuff, start + 697, 4)
            Me.kyoriBefore = MidB2S(bBuff, start + 701, 4)
            Me.trackCD = MidB2S(bBuff, start + 705, 2)
            Me.trackCDBefore = MidB2S(bBuff, start + 707, 2)
            Me.courseKubunCD = MidB2S(bBuff, start + 709, 2)
            Me.courseKubunCDBefore = MidB2S(bBuff, start + 711, 2)

            ' Prize fields are 8 bytes each: 713 + 7 × 8 = 769 for the first honsyokinBefore, and
            ' 769 + 5 × 8 = 809 for fukasyokin1.
            Me.honsyokin1 = MidB2S(bBuff, start + 713, 8)
            Me.honsyokin2 = MidB2S(bBuff, start + 721, 8)
            Me.honsyokin3 = MidB2S(bBuff, start + 729, 8)
            Me.honsyokin4 = MidB2S(bBuff, start + 737, 8)
            Me.honsyokin5 = MidB2S(bBuff, start + 745, 8)
            Me.honsyokin6 = MidB2S(bBuff, start + 753, 8)
            Me.honsyokin7 = MidB2S(bBuff, start + 761, 8)
            Me.honsyokinBefore1 = MidB2S(bBuff, start + 769, 8)
            Me.honsyokinBefore2 = MidB2S(bBuff, start + 777, 8)
            Me.honsyokinBefore3 = MidB2S(bBuff, start + 785, 8)
            Me.honsyokinBefore4 = MidB2S(bBuff, start + 793, 8)
            Me.honsyokinBefore5 = MidB2S(bBuff, start + 801, 8)

            ' 809 + 5 × 8 = 849 gives fukasyokinBefore1, and 849 + 3 × 8 = 873 is where hassoTime
            ' starts.
            Me.fukasyokin1 = MidB2S(bBuff, start + 809, 8)
            Me.fukasyokin2 = MidB2S(bBuff, start + 817, 8)
            Me.fukasyokin3 = MidB2S(bBuff, start + 825, 8)
            Me.fukasyokin4 = MidB2S(bBuff, start + 833, 8)
            Me.fukasyokin5 = MidB2S(bBuff, start + 841, 8)
            Me.fukasyokinBefore1 = MidB2S(bBuff, start + 849, 8)
            Me.fukasyokinBefore2 = MidB2S(bBuff, start + 857, 8)
            Me.fukasyokinBefore3 = MidB2S(bBuff, start + 865, 8)

            Me.hassoTime = MidB2S(bBuff, start + 873, 4)
            Me.hassoTimeBefore = MidB2S(bBuff, start + 877, 4)
            ' torokuTosu is 2 bytes here, unlike the 3-byte field in TOKU_RACE; syussoTosu and
            ' nyusenTosu follow at 883 and 885.
            Me.torokuTosu = MidB2S(bBuff, start + 881, 2)
            Me.syussoTosu = MidB2S(bBuff, start + 883, 2)
            Me.nyusenTosu = MidB2S(bBuff, start + 885, 2)

            Me.tenkoCD = MidB2S(bBuff, start + 887, 1)
            Me.sibaBabaCD = MidB2S(bBuff, start + 888, 1)
            Me.dirtBabaCD = MidB2S(bBuff, start + 889, 1)

            ' lapTimeN starts at 890 + 3 × (N − 1). For N = 25 that is 962, and 962 + 3 = 965,
            ' where syogaiMileTime begins.
            Me.lapTime1 = MidB2S(bBuff, start + 890, 3)
            Me.lapTime2 = MidB2S(bBuff, start + 893, 3)
            Me.lapTime3 = MidB2S(bBuff, start + 896, 3)
            Me.lapTime4 = MidB2S(bBuff, start + 899, 3)
            Me.lapTime5 = MidB2S(bBuff, start + 902, 3)
            Me.lapTime6 = MidB2S(bBuff, start + 905, 3)
            Me.lapTime7 = MidB2S(bBuff, start + 908, 3)
            Me.lapTime8 = MidB2S(bBuff, start + 911, 3)
            Me.lapTime9 = MidB2S(bBuff, start + 914, 3)
            Me.lapTime10 = MidB2S(bBuff, start + 917, 3)
            Me.lapTime11 = MidB2S(bBuff, start + 920, 3)
            Me.lapTime12 = MidB2S(bBuff, start + 923, 3)
            Me.lapTime13 = MidB2S(bBuff, start + 926, 3)
            Me.lapTime14 = MidB2S(bBuff, start + 929, 3)
            Me.lapTime15 = MidB2S(bBuff, start + 932, 3)
            Me.lapTime16 = MidB2S(bBuff, start + 935, 3)
            Me.lapTime17 = MidB2S(bBuff, start + 938, 3)
            Me.lapTime18 = MidB2S(bBuff, start + 941, 3)
            Me.lapTime19 = MidB2S(bBuff, start + 944, 3)
            Me.lapTime20 = MidB2S(bBuff, start + 947, 3)
            Me.lapTime21 = MidB2S(bBuff, start + 950, 3)
            Me.lapTime22 = MidB2S(bBuff, start + 953, 3)
            Me.lapTime23 = MidB2S(bBuff, start + 956, 3)
            Me.lapTime24 = MidB2S(bBuff, start + 959, 3)
            Me.lapTime25 = MidB2S(bBuff, start + 962, 3)

            Me.syogaiMileTime = MidB2S(bBuff, start + 965, 4)
            ' The four haron fields sit at 969, 972, 975 and 978, 3 bytes each, ending at 981.
            Me.haronTimeS3 = MidB2S(bBuff, start + 969, 3)
            Me.haronTimeS4 = MidB2S(bBuff, start + 972, 3)
            Me.haronTimeL3 = MidB2S(bBuff, start + 975, 3)
            Me.haronTimeL4 = MidB2S(bBuff, start + 978, 3)

            ' Corner group N starts at 981 + 72 × (N − 1), with corner at that offset, syukaisu
            ' one byte later and jyuni in the next 70 bytes. Group 4 is at 1197 and ends at 1269.
            Me.corner1 = MidB2S(bBuff, start + 981, 1)
            Me.syukaisu1 = MidB2S(bBuff, start + 982, 1)
            Me.jyuni1 = MidB2S(bBuff, start + 983, 70)
            Me.corner2 = MidB2S(bBuff, start + 1053, 1)
            Me.syukaisu2 = MidB2S(bBuff, start + 1054, 1)
            Me.jyuni2 = MidB2S(bBuff, start + 1055, 70)
            Me.corner3 = MidB2S(bBuff, start + 1125, 1)
            Me.syukaisu3 = MidB2S(bBuff, start + 1126, 1)
            Me.jyuni3 = MidB2S(bBuff, start + 1127, 70)
            Me.corner4 = MidB2S(bBuff, start + 1197, 1)
            Me.syukaisu4 = MidB2S(bBuff, start + 1198, 1)
            Me.jyuni4 = MidB2S(bBuff, start + 1199, 70)

            ' recordUpKubun is the final byte, at 1269, which makes the block 1270 bytes long.
            Me.recordUpKubun = MidB2S(bBuff, start + 1269, 1)


        End Sub

    End Structure


    ' UMA_RACE(出走馬) レースデータ
    Public Structure UMA_RACE
        ''' <summary>
        ''' The first 27 bytes, header and race key, sit at the same positions as in RACE and
        ''' TOKU_RACE; the horse fields follow from offset 27.
        ''' </summary>
        Dim recordSpec As String ' レコードフォーマット
        Dim dataKubun As String ' データ区分
        Dim makeDate As String ' データ作成年月日

        Dim year As String ' 開催年
        Dim monthDay As String ' 開催月日
        Dim jyoCD As String ' 競馬場コード
        Dim kaiji As String ' 開催回[第N回]
        Dim nichiji As String '開催日目[N日目]
        Dim raceNum As String ' レース番号

        Dim wakuban As String ' 枠番
        Dim umaban As String ' 馬番
        Dim kettoNum As String ' 血統登録番号
        Dim bamei As String ' 馬名
        Dim umaKigoCD As String ' 馬記号コード
        Dim sexCD As String ' 性別コード
        Dim hinsyuCD As String ' 品種コード
        Dim keiroCD As String ' 毛色コード
        Dim barei As String ' 馬齢
        Dim tozaiCD As String ' 東西所属コード
        Dim chokyosiCode As String ' 調教師コード
        Dim chokyosiRyakusyo As String ' 調教師名[略称]
        Dim banusiCode As String ' 馬主コード
        Dim banusiName As String ' 馬主名(法人格を含む)
        Dim fukusyoku As String ' 服色標示
        ''' <summary>
        ''' reserved1 to reserved4 are still read into their own fields, and their widths (60, 1, 3,
        ''' 3) are counted in the offsets of the fields after them.
        ''' </summary>
        Dim reserved1 As String ' 予備
        Dim futan As String ' 負担重量(min500kg-max999kg)
        Dim futanBefore As String ' 負担重量
        Dim blinker As String ' ブリンカー使用区分
        Dim reserved2 As String ' 予備
        Dim kisyuCode As String ' 騎手コード
        Dim kisyuCodeBefore As String ' 騎手コード変更前
        Dim kisyuRyakusyo As String ' 騎手名（略称）
        Dim kisyuRyakusyoBefore As String ' 騎手名（略称）変更前
        Dim minaraiCD As String ' 騎手見習コード
        Dim minaraiCDBefore As String ' 騎手見習コード変更前
        Dim baTaijyu As String ' 馬体重(min0kg-max998kg)
        Dim zogenFugo As String ' 増減符号( ：増加　−：減少　　：増減なし　（半角スペース）：計測不能
        Dim zogenSa As String ' 増減差( 0kg-998kg)
        Dim iJyoCD As String ' 異常区分[取消/除外等]
        Dim nyusenJyuni As String ' 入線順位(0-28)
        Dim kakuteiJyuni As String ' 確定着順
        Dim dochakuKubun As String ' 同着区分
        Dim dochakuTosu As String ' 同着頭数
        Dim time As String ' 走破タイム
        Dim chakusaCD As String ' 着差コード
        Dim chakusaCDP As String ' +着差コード
        Dim chakusaCDPP As String ' +着差コード
        Dim jyuni1c As String ' 1コーナーでの順位
        Dim jyuni2c As String ' 2コーナーでの順位
        Dim jyuni3c As String ' 3コーナーでの順位
        Dim jyuni4c As String ' 4コーナーでの順位
        Dim odds As String ' 単勝オッズ
        Dim ninki As String ' 単勝人気順
        Dim honsyokin As String ' 獲得本賞金
        Dim fukasyokin As String ' 獲得付加賞金
        Dim reserved3 As String ' 予備
        Dim reserved4 As String ' 予備
        Dim haronTimeL4 As String ' 後４ハロンタイム
        Dim haronTimeL3 As String ' 後３ハロンタイム
        ''' <summary>
        ''' There are three kettoNum/bamei pairs, each 46 bytes in SetData (10 + 36).
        ''' </summary>
        Dim kettoNum1 As String ' 番組当時の馬番・血統登録番号
        Dim bamei1 As String ' 番組当時の馬番・馬名
        Dim kettoNum2 As String ' 番組当時の馬番・血統登録番号
        Dim bamei2 As String ' 番組当時の馬番・馬名
        Dim kettoNum3 As String ' 番組当時の馬番・血統登録番号
        Dim bamei3 As String ' 番組当時の馬番・馬名
        Dim timeDiff As String ' 1着馬とのタイム差
        Dim recordUpKubun As String ' レコード種別区分

        ''' <summary>
        ''' The dM fields and kyakusituKubun form the tail of the block, at offsets 536 to 552.
        ''' </summary>
        Dim dMKubun As String ' データマイニング区分
        Dim dMTime As String ' データマイニング予想走破タイム
        Dim dMGosaP As String ' データマイニング予想誤差（＋）
        Dim dMGosaM As String ' データマイニング予想誤差（−）
        Dim dMJyuni As String ' データマイニング予想順位
        Dim kyakusituKubun As String ' 今回レース脚質判定

        ''' <summary>
        ''' Parses a 553-byte block beginning at start: kyakusituKubun, the last field, is at 552
        ''' with length 1. Offsets 0 to 26 are read from the same positions as in RACE.SetData.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            Me.recordSpec = MidB2S(bBuff, start + 0, 2)
            Me.dataKubun = MidB2S(bBuff, start + 2, 1)
            Me.makeDate = MidB2S(bBuff, start + 3, 8)

            Me.year = MidB2S(bBuff, start + 11, 4)
            Me.monthDay = MidB2S(bBuff, start + 15, 4)
            Me.jyoCD = MidB2S(bBuff, start + 19, 2)
            Me.kaiji = MidB2S(bBuff, start + 21, 2)
            Me.nichiji = MidB2S(bBuff, start + 23, 2)
            Me.raceNum = MidB2S(bBuff, start + 25, 2)

            ' wakuban is 1 byte and umaban 2 bytes, then kettoNum 10 and bamei 36, which ends at
            ' 76.
            Me.wakuban = MidB2S(bBuff, start + 27, 1)
            Me.umaban = MidB2S(bBuff, start + 28, 2)
            Me.kettoNum = MidB2S(bBuff, start + 30, 10)
            Me.bamei = MidB2S(bBuff, start + 40, 36)
            Me.umaKigoCD = MidB2S(bBuff, start + 76, 2)
            Me.sexCD = MidB2S(bBuff, start + 78, 1)
            Me.hinsyuCD = MidB2S(bBuff, start + 79, 1)
            Me.keiroCD = MidB2S(bBuff, start + 80, 2)
            Me.barei = MidB2S(bBuff, start + 82, 2)
            Me.tozaiCD = MidB2S(bBuff, start + 84, 1)
            Me.chokyosiCode = MidB2S(bBuff, start + 85, 5)
            Me.chokyosiRyakusyo = MidB2S(bBuff, start + 90, 8)
            ' banusiName is 64 bytes, fukusyoku 60 and reserved1 60: 104 + 64 = 168, 168 + 60 =
            ' 228 and 228 + 60 = 288, where futan starts.
            Me.banusiCode = MidB2S(bBuff, start + 98, 6)
            Me.banusiName = MidB2S(bBuff, start + 104, 64)
            Me.fukusyoku = MidB2S(bBuff, start + 168, 60)
            Me.reserved1 = MidB2S(bBuff, start + 228, 60)
            ' Current and ...Before values alternate here: futan/futanBefore at 288/291,
            ' kisyuCode/kisyuCodeBefore at 296/301, kisyuRyakusyo/kisyuRyakusyoBefore at 306/314,
            ' and minaraiCD/minaraiCDBefore at 322/323.
            Me.futan = MidB2S(bBuff, start + 288, 3)
            Me.futanBefore = MidB2S(bBuff, start + 291, 3)
            Me.blinker = MidB2S(bBuff, start + 294, 1)
            Me.reserved2 = MidB2S(bBuff, start + 295, 1)
            Me.kisyuCode = MidB2S(bBuff, start + 296, 5)
            Me.kisyuCodeBefore = MidB2S(bBuff, start + 301, 5)
            Me.kisyuRyakusyo = MidB2S(bBuff, start + 306, 8)
            Me.kisyuRyakusyoBefore = MidB2S(bBuff, start + 314, 8)
            Me.minaraiCD = MidB2S(bBuff, start + 322, 1)
            Me.minaraiCDBefore = MidB2S(bBuff, start + 323, 1)
            ' baTaijyu, zogenFugo and zogenSa are 3, 1 and 3 bytes at 324, 327 and 328; the sign
            ' and the difference are kept as separate strings.
            Me.baTaijyu = MidB2S(bBuff, start + 324, 3)
            Me.zogenFugo = MidB2S(bBuff, start + 327, 1)
            Me.zogenSa = MidB2S(bBuff, start + 328, 3)
            Me.iJyoCD = MidB2S(bBuff, start + 331, 1)
            Me.nyusenJyuni = MidB2S(bBuff, start + 332, 2)
            Me.kakuteiJyuni = MidB2S(bBuff, start + 334, 2)
            Me.dochakuKubun = MidB2S(bBuff, start + 336, 1)
            Me.dochakuTosu = MidB2S(bBuff, start + 337, 1)
            Me.time = MidB2S(bBuff, start + 338, 4)
            ' Three 3-byte chakusa codes sit at 342, 345 and 348, then four 2-byte corner
            ' positions fill 351 to 358.
            Me.chakusaCD = MidB2S(bBuff, start + 342, 3)
            Me.chakusaCDP = MidB2S(bBuff, start + 345, 3)
            Me.chakusaCDPP = MidB2S(bBuff, start + 348, 3)
            Me.jyuni1c = MidB2S(bBuff, start + 351, 2)
            Me.jyuni2c = MidB2S(bBuff, start + 353, 2)
            Me.jyuni3c = MidB2S(bBuff, start + 355, 2)
            Me.jyuni4c = MidB2S(bBuff, start + 357, 2)
            ' odds is 4 bytes at 359 and ninki 2 bytes at 363, then the two 8-byte prize fields
            ' cover 365 to 380.
            Me.odds = MidB2S(bBuff, start + 359, 4)
            Me.ninki = MidB2S(bBuff, start + 363, 2)
            Me.honsyokin = MidB2S(bBuff, start + 365, 8)
            Me.fukasyokin = MidB2S(bBuff, start + 373, 8)
            Me.reserved3 = MidB2S(bBuff, start + 381, 3)
            Me.reserved4 = MidB2S(bBuff, start + 384, 3)
            Me.haronTimeL4 = MidB2S(bBuff, start + 387, 3)
            Me.haronTimeL3 = MidB2S(bBuff, start + 390, 3)
            ' Pair N starts at 393 + 46 × (N − 1), with kettoNum at that offset and bamei 10 bytes
            ' later. Pair 3 is at 485/495 and ends at 531, where timeDiff begins.
            Me.kettoNum1 = MidB2S(bBuff, start + 393, 10)
            Me.bamei1 = MidB2S(bBuff, start + 403, 36)
            Me.kettoNum2 = MidB2S(bBuff, start + 439, 10)
            Me.bamei2 = MidB2S(bBuff, start + 449, 36)
            Me.kettoNum3 = MidB2S(bBuff, start + 485, 10)
            Me.bamei3 = MidB2S(bBuff, start + 495, 36)
            Me.timeDiff = MidB2S(bBuff, start + 531, 4)
            Me.recordUpKubun = MidB2S(bBuff, start + 535, 1)

            ' dMTime is 5 bytes wide and the two dMGosa fields 4 each: 537 + 5 = 542, 542 + 4 =
            ' 546, and 546 + 4 = 550 for dMJyuni.
            Me.dMKubun = MidB2S(bBuff, start + 536, 1)
            Me.dMTime = MidB2S(bBuff, start + 537, 5)
            Me.dMGosaP = MidB2S(bBuff, start + 542, 4)
            Me.dMGosaM = MidB2S(bBuff, start + 546, 4)
            Me.dMJyuni = MidB2S(bBuff, start + 550, 2)
            Me.kyakusituKubun = MidB2S(bBuff, start + 552, 1)

        End Sub

    End Structure

End Module
