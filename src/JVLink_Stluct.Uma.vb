' Turns one fixed-width byte record into the string fields of a UMA value, and declares the string
' fields of a KISYU value. UMA.SetData takes a buffer and a start index. For each field it passes
' MidB2S the buffer, start plus a fixed offset, and a width, then stores the result in the
' matching field. The offsets run back to back from 0 to 1574, so one record spans 1575 bytes
' after start. Both types are structures inside one partial module, so their public fields are
' copied whenever a value is assigned. Option Strict Off lets implicit narrowing conversions
' compile here, while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.OracleClient
Imports Npgsql

Partial Module JVLink_Stluct

     '-------------------------------------------------------------------------------
    Partial Structure UMA

        ''' <summary>
        ''' Fills every field of the current UMA instance from the record that begins at start in
        ''' bBuff. Nothing is returned and nothing is computed, so each field holds whatever MidB2S
        ''' yields for its slice. Each offset equals the previous offset plus the previous width.
        ''' Because offsets are written as absolute numbers, widening one field means shifting every
        ''' later offset by the same amount; otherwise later fields read the wrong bytes. Since UMA
        ''' is a structure, calling this on a copy, such as a value read from a collection, fills
        ''' only that copy.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            ' The header takes the first 11 bytes: 2 for recordSpec, 1 for dataKubun and 8 for
            ' makeDate. It ends at offset 10, so the next field starts at 11.
            recordSpec = MidB2S(bBuff, start + 0, 2)          'レコード種別
            dataKubun = MidB2S(bBuff, start + 2, 1)          'データ区分
            makeDate = MidB2S(bBuff, start + 3, 8)          'データ作成年月日
            ' kettoNum occupies offsets 11 through 20, so the 1-byte delKubun that follows sits at
            ' 11 + 10 = 21.
            kettoNum = MidB2S(bBuff, start + 11, 10)         '血統登録番号
            delKubun = MidB2S(bBuff, start + 21, 1)          '抹消区分
            ' Three 8-byte dates follow at 22, 30 and 38, so the date block ends at 45 and bamei
            ' begins at 46. The dates stay raw strings, with no parsing or validation here.
            regDate = MidB2S(bBuff, start + 22, 8)          '登録年月日
            delDate = MidB2S(bBuff, start + 30, 8)          '抹消年月日
            birthDate = MidB2S(bBuff, start + 38, 8)          '生年月日
            ' The three name fields take 36, 36 and 60 bytes: 46 + 36 = 82 for bameiKana, 82 + 36
            ' = 118 for bameiEng, and 118 + 60 = 178 for zaikyuFlag.
            bamei = MidB2S(bBuff, start + 46, 36)         '馬名
            bameiKana = MidB2S(bBuff, start + 82, 36)         '馬名_カナ
            bameiEng = MidB2S(bBuff, start + 118, 60)         '馬名_英字
            zaikyuFlag = MidB2S(bBuff, start + 178, 1)          '在厩フラグ
            ' reserved covers offsets 179 through 197 and is copied like any other field, so
            ' umaKigoCD starts at 179 + 19 = 198.
            reserved = MidB2S(bBuff, start + 179, 19)         '予備
            ' Four short codes follow with widths 2, 1, 1 and 2 starting at 198, so the code block
            ' ends at 203 and the pedigree block starts at 204.
            umaKigoCD = MidB2S(bBuff, start + 198, 2)          '馬記号コード
            sexCD = MidB2S(bBuff, start + 200, 1)          '性別コード
            hinsyuCD = MidB2S(bBuff, start + 201, 1)          '品種コード
            keiroCD = MidB2S(bBuff, start + 202, 2)          '毛色コード
            ' Fourteen pedigree slots follow, each an 8-byte registration number and a 36-byte
            ' name. Slot n therefore starts at 204 + 44 * (n - 1), with its name 8 bytes later.
            ' Slot 14 gives 204 + 572 = 776 for the number and 784 for the name, and the block
            ' ends at 784 + 36 - 1 = 819.
            ketto3InfoHansyokuNum1 = MidB2S(bBuff, start + 204, 8)          '３代血統繁殖登録番号（１）
            ketto3InfoBamei1 = MidB2S(bBuff, start + 212, 36)         '３代血統馬名（１）
            ketto3InfoHansyokuNum2 = MidB2S(bBuff, start + 248, 8)          '３代血統繁殖登録番号（２）
            ketto3InfoBamei2 = MidB2S(bBuff, start + 256, 36)         '３代血統馬名（２）
            ketto3InfoHansyokuNum3 = MidB2S(bBuff, start + 292, 8)          '３代血統繁殖登録番号（３）
            ketto3InfoBamei3 = MidB2S(bBuff, start + 300, 36)         '３代血統馬名（３）
            ketto3InfoHansyokuNum4 = MidB2S(bBuff, start + 336, 8)          '３代血統繁殖登録番号（４）
            ketto3InfoBamei4 = MidB2S(bBuff, start + 344, 36)         '３代血統馬名（４）
            ketto3InfoHansyokuNum5 = MidB2S(bBuff, start + 380, 8)          '３代血統繁殖登録番号（５）
            ketto3InfoBamei5 = MidB2S(bBuff, start + 388, 36)         '３代血統馬名（５）
            ketto3InfoHansyokuNum6 = MidB2S(bBuff, start + 424, 8)          '３代血統繁殖登録番号（６）
            ketto3InfoBamei6 = MidB2S(bBuff, start + 432, 36)         '３代血統馬名（６）
            ketto3InfoHansyokuNum7 = MidB2S(bBuff, start + 468, 8)          '３代血統繁殖登録番号（７）
            ketto3InfoBamei7 = MidB2S(bBuff, start + 476, 36)         '３代血統馬名（７）
            ketto3InfoHansyokuNum8 = MidB2S(bBuff, start + 512, 8)          '３代血統繁殖登録番号（８）
            ketto3InfoBamei8 = MidB2S(bBuff, start + 520, 36)         '３代血統馬名（８）
            ketto3InfoHansyokuNum9 = MidB2S(bBuff, start + 556, 8)          '３代血統繁殖登録番号（９）
            ketto3InfoBamei9 = MidB2S(bBuff, start + 564, 36)         '３代血統馬名（９）
            ' Slot 10 checks the formula: 204 + 44 * 9 = 600 for the number, and 600 + 8 = 608 for
            ' the name.
            ketto3InfoHansyokuNum10 = MidB2S(bBuff, start + 600, 8)          '３代血統繁殖登録番号（１０）
            ketto3InfoBamei10 = MidB2S(bBuff, start + 608, 36)         '３代血統馬名（１０）
            ketto3InfoHansyokuNum11 = MidB2S(bBuff, start + 644, 8)          '３代血統繁殖登録番号（１１）
            ketto3InfoBamei11 = MidB2S(bBuff, start + 652, 36)         '３代血統馬名（１１）
            ketto3InfoHansyokuNum12 = MidB2S(bBuff, start + 688, 8)          '３代血統繁殖登録番号（１２）
            ketto3InfoBamei12 = MidB2S(bBuff, start + 696, 36)         '３代血統馬名（１２）
            ketto3InfoHansyokuNum13 = MidB2S(bBuff, start + 732, 8)          '３代血統繁殖登録番号（１３）
            ketto3InfoBamei13 = MidB2S(bBuff, start + 740, 36)         '３代血統馬名（１３）
            ketto3InfoHansyokuNum14 = MidB2S(bBuff, start + 776, 8)          '３代血統繁殖登録番号（１４）
            ketto3InfoBamei14 = MidB2S(bBuff, start + 784, 36)         '３代血統馬名（１４）
            ' The trainer block is 1 + 5 + 8 bytes starting at 820 and ending at 833, so syotai
            ' starts at 834.
            tozaiCD = MidB2S(bBuff, start + 820, 1)          '東西所属コード
            chokyosiCode = MidB2S(bBuff, start + 821, 5)          '調教師コード
            chokyosiRyakusyo = MidB2S(bBuff, start + 826, 8)          '調教師名略称
            syotai = MidB2S(bBuff, start + 834, 20)         '招待地名
            ' syotai's 20 bytes end at 853. Breeder code (6) and name (70) then occupy 854 through
            ' 929, and sanchiName takes 20 bytes from 930 to 949.
            breederCode = MidB2S(bBuff, start + 854, 6)          '生産者コード
            breederName = MidB2S(bBuff, start + 860, 70)         '生産者名
            sanchiName = MidB2S(bBuff, start + 930, 20)         '産地名
            ' Owner code and name take 6 and 64 bytes, from 950 to 1019, so the money fields begin
            ' at 1020.
            banusiCode = MidB2S(bBuff, start + 950, 6)          '馬主コード（法人コード）
            banusiName = MidB2S(bBuff, start + 956, 64)         '馬主名（法人名）
            ' Six 9-byte totals run from 1020 to 1073 in flat/jump pairs, as their comments show.
            ' They stay digit strings, so any sum or comparison needs a numeric conversion by the
            ' caller.
            ruikeiHonsyoHeiti = MidB2S(bBuff, start + 1020, 9)          '累計本賞金（平地）
            ruikeiHonsyoSyogai = MidB2S(bBuff, start + 1029, 9)          '累計本賞金（障害）
            ruikeiFukaHeichi = MidB2S(bBuff, start + 1038, 9)          '累計付加賞金（平地）
            ruikeiFukaSyogai = MidB2S(bBuff, start + 1047, 9)          '累計付加賞金（障害）
            ruikeiSyutokuHeichi = MidB2S(bBuff, start + 1056, 9)          '累計収得賞金（平地）
            ruikeiSyutokuSyogai = MidB2S(bBuff, start + 1065, 9)          '累計収得賞金（障害）
            ' From here on, the record is mostly 3-byte counts grouped six at a time: one per
            ' finishing place 1 to 5, plus a sixth for 6th or lower. Each group therefore spans 18
            ' bytes. The sogo group covers 1074 through 1091, and chuo starts at 1074 + 18 = 1092.
            sogoChakukaisu1 = MidB2S(bBuff, start + 1074, 3)          '総合着回数（１着）
            sogoChakukaisu2 = MidB2S(bBuff, start + 1077, 3)          '総合着回数（２着）
            sogoChakukaisu3 = MidB2S(bBuff, start + 1080, 3)          '総合着回数（３着）
            sogoChakukaisu4 = MidB2S(bBuff, start + 1083, 3)          '総合着回数（４着）
            sogoChakukaisu5 = MidB2S(bBuff, start + 1086, 3)          '総合着回数（５着）
            sogoChakukaisu6 = MidB2S(bBuff, start + 1089, 3)          '総合着回数（６着以下）
            chuoChakukaisu1 = MidB2S(bBuff, start + 1092, 3)          '中央着回数（１着）
            chuoChakukaisu2 = MidB2S(bBuff, start + 1095, 3)          '中央着回数（２着）
            chuoChakukaisu3 = MidB2S(bBuff, start + 1098, 3)          '中央着回数（３着）
            chuoChakukaisu4 = MidB2S(bBuff, start + 1101, 3)          '中央着回数（４着）
            chuoChakukaisu5 = MidB2S(bBuff, start + 1104, 3)          '中央着回数（５着）
            chuoChakukaisu6 = MidB2S(bBuff, start + 1107, 3)          '中央着回数（６着以下）
            ' Seven ba groups follow, with group k starting at 1110 + 18 * (k - 1). Group 7 starts
            ' at 1110 + 108 = 1218 and ends at 1235.
            ba1Chakukaisu1 = MidB2S(bBuff, start + 1110, 3)          '場所１着回数（１着）
            ba1Chakukaisu2 = MidB2S(bBuff, start + 1113, 3)          '場所１着回数（２着）
            ba1Chakukaisu3 = MidB2S(bBuff, start + 1116, 3)          '場所１着回数（３着）
            ba1Chakukaisu4 = MidB2S(bBuff, start + 1119, 3)          '場所１着回数（４着）
            ba1Chakukaisu5 = MidB2S(bBuff, start + 1122, 3)          '場所１着回数（５着）
            ba1Chakukaisu6 = MidB2S(bBuff, start + 1125, 3)          '場所１着回数（６着以下）
            ba2Chakukaisu1 = MidB2S(bBuff, start + 1128, 3)          '場所２着回数（１着）
            ba2Chakukaisu2 = MidB2S(bBuff, start + 1131, 3)          '場所２着回数（２着）
            ba2Chakukaisu3 = MidB2S(bBuff, start + 1134, 3)          '場所２着回数（３着）
            ba2Chakukaisu4 = MidB2S(bBuff, start + 1137, 3)          '場所２着回数（４着）
            ba2Chakukaisu5 = MidB2S(bBuff, start + 1140, 3)          '場所２着回数（５着）
            ba2Chakukaisu6 = MidB2S(bBuff, start + 1143, 3)          '場所２着回数（６着以下）
            ba3Chakukaisu1 = MidB2S(bBuff, start + 1146, 3)          '場所３着回数（１着）
            ba3Chakukaisu2 = MidB2S(bBuff, start + 1149, 3)          '場所３着回数（２着）
            ba3Chakukaisu3 = MidB2S(bBuff, start + 1152, 3)          '場所３着回数（３着）
            ba3Chakukaisu4 = MidB2S(bBuff, start + 1155, 3)          '場所３着回数（４着）
            ba3Chakukaisu5 = MidB2S(bBuff, start + 1158, 3)          '場所３着回数（５着）
            ba3Chakukaisu6 = MidB2S(bBuff, start + 1161, 3)          '場所３着回数（６着以下）
            ba4Chakukaisu1 = MidB2S(bBuff, start + 1164, 3)          '場所４着回数（１着）
            ba4Chakukaisu2 = MidB2S(bBuff, start + 1167, 3)          '場所４着回数（２着）
            ba4Chakukaisu3 = MidB2S(bBuff, start + 1170, 3)          '場所４着回数（３着）
            ba4Chakukaisu4 = MidB2S(bBuff, start + 1173, 3)          '場所４着回数（４着）
            ba4Chakukaisu5 = MidB2S(bBuff, start + 1176, 3)          '場所４着回数（５着）
            ba4Chakukaisu6 = MidB2S(bBuff, start + 1179, 3)          '場所４着回数（６着以下）
            ba5Chakukaisu1 = MidB2S(bBuff, start + 1182, 3)          '場所５着回数（１着）
            ba5Chakukaisu2 = MidB2S(bBuff, start + 1185, 3)          '場所５着回数（２着）
            ba5Chakukaisu3 = MidB2S(bBuff, start + 1188, 3)          '場所５着回数（３着）
            ba5Chakukaisu4 = MidB2S(bBuff, start + 1191, 3)          '場所５着回数（４着）
            ba5Chakukaisu5 = MidB2S(bBuff, start + 1194, 3)          '場所５着回数（５着）
            ba5Chakukaisu6 = MidB2S(bBuff, start + 1197, 3)          '場所５着回数（６着以下）
            ba6Chakukaisu1 = MidB2S(bBuff, start + 1200, 3)          '場所６着回数（１着）
            ba6Chakukaisu2 = MidB2S(bBuff, start + 1203, 3)          '場所６着回数（２着）
            ba6Chakukaisu3 = MidB2S(bBuff, start + 1206, 3)          '場所６着回数（３着）
            ba6Chakukaisu4 = MidB2S(bBuff, start + 1209, 3)          '場所６着回数（４着）
            ba6Chakukaisu5 = MidB2S(bBuff, start + 1212, 3)          '場所６着回数（５着）
            ba6Chakukaisu6 = MidB2S(bBuff, start + 1215, 3)          '場所６着回数（６着以下）
            ba7Chakukaisu1 = MidB2S(bBuff, start + 1218, 3)          '場所７着回数（１着）
            ba7Chakukaisu2 = MidB2S(bBuff, start + 1221, 3)          '場所７着回数（２着）
            ba7Chakukaisu3 = MidB2S(bBuff, start + 1224, 3)          '場所７着回数（３着）
            ba7Chakukaisu4 = MidB2S(bBuff, start + 1227, 3)          '場所７着回数（４着）
            ba7Chakukaisu5 = MidB2S(bBuff, start + 1230, 3)          '場所７着回数（５着）
            ba7Chakukaisu6 = MidB2S(bBuff, start + 1233, 3)          '場所７着回数（６着以下）
            ' Twelve jyotai groups follow on the same 18-byte pattern, starting at 1236. Group 12
            ' starts at 1236 + 18 * 11 = 1434 and ends at 1451.
            jyotai1Chakukaisu1 = MidB2S(bBuff, start + 1236, 3)          '条件別着回数０１（１着）
            jyotai1Chakukaisu2 = MidB2S(bBuff, start + 1239, 3)          '条件別着回数０１（２着）
            jyotai1Chakukaisu3 = MidB2S(bBuff, start + 1242, 3)          '条件別着回数０１（３着）
            jyotai1Chakukaisu4 = MidB2S(bBuff, start + 1245, 3)          '条件別着回数０１（４着）
            jyotai1Chakukaisu5 = MidB2S(bBuff, start + 1248, 3)          '条件別着回数０１（５着）
            jyotai1Chakukaisu6 = MidB2S(bBuff, start + 1251, 3)          '条件別着回数０１（６着以下）
            jyotai2Chakukaisu1 = MidB2S(bBuff, start + 1254, 3)          '条件別着回数０２（１着）
            jyotai2Chakukaisu2 = MidB2S(bBuff, start + 1257, 3)          '条件別着回数０２（２着）
            jyotai2Chakukaisu3 = MidB2S(bBuff, start + 1260, 3)          '条件別着回数０２（３着）
            jyotai2Chakukaisu4 = MidB2S(bBuff, start + 1263, 3)          '条件別着回数０２（４着）
            jyotai2Chakukaisu5 = MidB2S(bBuff, start + 1266, 3)          '条件別着回数０２（５着）
            jyotai2Chakukaisu6 = MidB2S(bBuff, start + 1269, 3)          '条件別着回数０２（６着以下）
            jyotai3Chakukaisu1 = MidB2S(bBuff, start + 1272, 3)          '条件別着回数０３（１着）
            jyotai3Chakukaisu2 = MidB2S(bBuff, start + 1275, 3)          '条件別着回数０３（２着）
            jyotai3Chakukaisu3 = MidB2S(bBuff, start + 1278, 3)          '条件別着回数０３（３着）
            jyotai3Chakukaisu4 = MidB2S(bBuff, start + 1281, 3)          '条件別着回数０３（４着）
            jyotai3Chakukaisu5 = MidB2S(bBuff, start + 1284, 3)          '条件別着回数０３（５着）
            jyotai3Chakukaisu6 = MidB2S(bBuff, start + 1287, 3)          '条件別着回数０３（６着以下）
            jyotai4Chakukaisu1 = MidB2S(bBuff, start + 1290, 3)          '条件別着回数０４（１着）
            jyotai4Chakukaisu2 = MidB2S(bBuff, start + 1293, 3)          '条件別着回数０４（２着）
            jyotai4Chakukaisu3 = MidB2S(bBuff, start + 1296, 3)          '条件別着回数０４（３着）
            jyotai4Chakukaisu4 = MidB2S(bBuff, start + 1299, 3)          '条件別着回数０４（４着）
            jyotai4Chakukaisu5 = MidB2S(bBuff, start + 1302, 3)          '条件別着回数０４（５着）
            jyotai4Chakukaisu6 = MidB2S(bBuff, start + 1305, 3)          '条件別着回数０４（６着以下）
            jyotai5Chakukaisu1 = MidB2S(bBuff, start + 1308, 3)          '条件別着回数０５（１着）
            jyotai5Chakukaisu2 = MidB2S(bBuff, start + 1311, 3)          '条件別着回数０５（２着）
            jyotai5Chakukaisu3 = MidB2S(bBuff, start + 1314, 3)          '条件別着回数０５（３着）
            jyotai5Chakukaisu4 = MidB2S(bBuff, start + 1317, 3)          '条件別着回数０５（４着）
            jyotai5Chakukaisu5 = MidB2S(bBuff, start + 1320, 3)          '条件別着回数０５（５着）
            jyotai5Chakukaisu6 = MidB2S(bBuff, start + 1323, 3)          '条件別着回数０５（６着以下）
            jyotai6Chakukaisu1 = MidB2S(bBuff, start + 1326, 3)          '条件別着回数０６（１着）
            jyotai6Chakukaisu2 = MidB2S(bBuff, start + 1329, 3)          '条件別着回数０６（２着）
            jyotai6Chakukaisu3 = MidB2S(bBuff, start + 1332, 3)          '条件別着回数０６（３着）
            jyotai6Chakukaisu4 = MidB2S(bBuff, start + 1335, 3)          '条件別着回数０６（４着）
            jyotai6Chakukaisu5 = MidB2S(bBuff, start + 1338, 3)          '条件別着回数０６（５着）
            jyotai6Chakukaisu6 = MidB2S(bBuff, start + 1341, 3)          '条件別着回数０６（６着以下）
            jyotai7Chakukaisu1 = MidB2S(bBuff, start + 1344, 3)          '条件別着回数０７（１着）
            jyotai7Chakukaisu2 = MidB2S(bBuff, start + 1347, 3)          '条件別着回数０７（２着）
            jyotai7Chakukaisu3 = MidB2S(bBuff, start + 1350, 3)          '条件別着回数０７（３着）
            jyotai7Chakukaisu4 = MidB2S(bBuff, start + 1353, 3)          '条件別着回数０７（４着）
            jyotai7Chakukaisu5 = MidB2S(bBuff, start + 1356, 3)          '条件別着回数０７（５着）
            jyotai7Chakukaisu6 = MidB2S(bBuff, start + 1359, 3)          '条件別着回数０７（６着以下）
            jyotai8Chakukaisu1 = MidB2S(bBuff, start + 1362, 3)          '条件別着回数０８（１着）
            jyotai8Chakukaisu2 = MidB2S(bBuff, start + 1365, 3)          '条件別着回数０８（２着）
            jyotai8Chakukaisu3 = MidB2S(bBuff, start + 1368, 3)          '条件別着回数０８（３着）
            jyotai8Chakukaisu4 = MidB2S(bBuff, start + 1371, 3)          '条件別着回数０８（４着）
            jyotai8Chakukaisu5 = MidB2S(bBuff, start + 1374, 3)          '条件別着回数０８（５着）
            jyotai8Chakukaisu6 = MidB2S(bBuff, start + 1377, 3)          '条件別着回数０８（６着以下）
            jyotai9Chakukaisu1 = MidB2S(bBuff, start + 1380, 3)          '条件別着回数０９（１着）
            jyotai9Chakukaisu2 = MidB2S(bBuff, start + 1383, 3)          '条件別着回数０９（２着）
            jyotai9Chakukaisu3 = MidB2S(bBuff, start + 1386, 3)          '条件別着回数０９（３着）
            jyotai9Chakukaisu4 = MidB2S(bBuff, start + 1389, 3)          '条件別着回数０９（４着）
            jyotai9Chakukaisu5 = MidB2S(bBuff, start + 1392, 3)          '条件別着回数０９（５着）
            jyotai9Chakukaisu6 = MidB2S(bBuff, start + 1395, 3)          '条件別着回数０９（６着以下）
            ' Group 10 sits at 1236 + 18 * 9 = 1398. From here the group number in the field name
            ' has two digits.
            jyotai10Chakukaisu1 = MidB2S(bBuff, start + 1398, 3)          '条件別着回数１０（１着）
            jyotai10Chakukaisu2 = MidB2S(bBuff, start + 1401, 3)          '条件別着回数１０（２着）
            jyotai10Chakukaisu3 = MidB2S(bBuff, start + 1404, 3)          '条件別着回数１０（３着）
            jyotai10Chakukaisu4 = MidB2S(bBuff, start + 1407, 3)          '条件別着回数１０（４着）
            jyotai10Chakukaisu5 = MidB2S(bBuff, start + 1410, 3)          '条件別着回数１０（５着）
            jyotai10Chakukaisu6 = MidB2S(bBuff, start + 1413, 3)          '条件別着回数１０（６着以下）
            jyotai11Chakukaisu1 = MidB2S(bBuff, start + 1416, 3)          '条件別着回数１１（１着）
            jyotai11Chakukaisu2 = MidB2S(bBuff, start + 1419, 3)          '条件別着回数１１（２着）
            jyotai11Chakukaisu3 = MidB2S(bBuff, start + 1422, 3)          '条件別着回数１１（３着）
            jyotai11Chakukaisu4 = MidB2S(bBuff, start + 1425, 3)          '条件別着回数１１（４着）
            jyotai11Chakukaisu5 = MidB2S(bBuff, start + 1428, 3)          '条件別着回数１１（５着）
            jyotai11Chakukaisu6 = MidB2S(bBuff, start + 1431, 3)          '条件別着回数１１（６着以下）
            jyotai12Chakukaisu1 = MidB2S(bBuff, start + 1434, 3)          '条件別着回数１２（１着）
            jyotai12Chakukaisu2 = MidB2S(bBuff, start + 1437, 3)          '条件別着回数１２（２着）
            jyotai12Chakukaisu3 = MidB2S(bBuff, start + 1440, 3)          '条件別着回数１２（３着）
            jyotai12Chakukaisu4 = MidB2S(bBuff, start + 1443, 3)          '条件別着回数１２（４着）
            jyotai12Chakukaisu5 = MidB2S(bBuff, start + 1446, 3)          '条件別着回数１２（５着）
            jyotai12Chakukaisu6 = MidB2S(bBuff, start + 1449, 3)          '条件別着回数１２（６着以下）
            ' Six kyori groups continue the pattern from 1452. Group 6 starts at 1452 + 18 * 5 =
            ' 1542 and ends at 1559.
            kyori1Chakukaisu1 = MidB2S(bBuff, start + 1452, 3)          '距離別着回数１（１着）
            kyori1Chakukaisu2 = MidB2S(bBuff, start + 1455, 3)          '距離別着回数１（２着）
            kyori1Chakukaisu3 = MidB2S(bBuff, start + 1458, 3)          '距離別着回数１（３着）
            kyori1Chakukaisu4 = MidB2S(bBuff, start + 1461, 3)          '距離別着回数１（４着）
            kyori1Chakukaisu5 = MidB2S(bBuff, start + 1464, 3)          '距離別着回数１（５着）
            kyori1Chakukaisu6 = MidB2S(bBuff, start + 1467, 3)          '距離別着回数１（６着以下）
            kyori2Chakukaisu1 = MidB2S(bBuff, start + 1470, 3)          '距離別着回数２（１着）
            kyori2Chakukaisu2 = MidB2S(bBuff, start + 1473, 3)          '距離別着回数２（２着）
            kyori2Chakukaisu3 = MidB2S(bBuff, start + 1476, 3)          '距離別着回数２（３着）
            kyori2Chakukaisu4 = MidB2S(bBuff, start + 1479, 3)          '距離別着回数２（４着）
            kyori2Chakukaisu5 = MidB2S(bBuff, start + 1482, 3)          '距離別着回数２（５着）
            kyori2Chakukaisu6 = MidB2S(bBuff, start + 1485, 3)          '距離別着回数２（６着以下）
            kyori3Chakukaisu1 = MidB2S(bBuff, start + 1488, 3)          '距離別着回数３（１着）
            kyori3Chakukaisu2 = MidB2S(bBuff, start + 1491, 3)          '距離別着回数３（２着）
            kyori3Chakukaisu3 = MidB2S(bBuff, start + 1494, 3)          '距離別着回数３（３着）
            kyori3Chakukaisu4 = MidB2S(bBuff, start + 1497, 3)          '距離別着回数３（４着）
            kyori3Chakukaisu5 = MidB2S(bBuff, start + 1500, 3)          '距離別着回数３（５着）
            kyori3Chakukaisu6 = MidB2S(bBuff, start + 1503, 3)          '距離別着回数３（６着以下）
            kyori4Chakukaisu1 = MidB2S(bBuff, start + 1506, 3)          '距離別着回数４（１着）
            kyori4Chakukaisu2 = MidB2S(bBuff, start + 1509, 3)          '距離別着回数４（２着）
            kyori4Chakukaisu3 = MidB2S(bBuff, start + 1512, 3)          '距離別着回数４（３着）
            kyori4Chakukaisu4 = MidB2S(bBuff, start + 1515, 3)          '距離別着回数４（４着）
            kyori4Chakukaisu5 = MidB2S(bBuff, start + 1518, 3)          '距離別着回数４（５着）
            kyori4Chakukaisu6 = MidB2S(bBuff, start + 1521, 3)          '距離別着回数４（６着以下）
            kyori5Chakukaisu1 = MidB2S(bBuff, start + 1524, 3)          '距離別着回数５（１着）
            kyori5Chakukaisu2 = MidB2S(bBuff, start + 1527, 3)          '距離別着回数５（２着）
            kyori5Chakukaisu3 = MidB2S(bBuff, start + 1530, 3)          '距離別着回数５（３着）
            kyori5Chakukaisu4 = MidB2S(bBuff, start + 1533, 3)          '距離別着回数５（４着）
            kyori5Chakukaisu5 = MidB2S(bBuff, start + 1536, 3)          '距離別着回数５（５着）
            kyori5Chakukaisu6 = MidB2S(bBuff, start + 1539, 3)          '距離別着回数５（６着以下）
            kyori6Chakukaisu1 = MidB2S(bBuff, start + 1542, 3)          '距離別着回数６（１着）
            kyori6Chakukaisu2 = MidB2S(bBuff, start + 1545, 3)          '距離別着回数６（２着）
            kyori6Chakukaisu3 = MidB2S(bBuff, start + 1548, 3)          '距離別着回数６（３着）
            kyori6Chakukaisu4 = MidB2S(bBuff, start + 1551, 3)          '距離別着回数６（４着）
            kyori6Chakukaisu5 = MidB2S(bBuff, start + 1554, 3)          '距離別着回数６（５着）
            kyori6Chakukaisu6 = MidB2S(bBuff, start + 1557, 3)          '距離別着回数６（６着以下）
            ' kyakusitu has four 3-byte counts, not six. This block is only 12 bytes, 1560 through
            ' 1571, and does not follow the 18-byte stride used above.
            kyakusitu1 = MidB2S(bBuff, start + 1560, 3)          '脚質別著数（逃げ）
            kyakusitu2 = MidB2S(bBuff, start + 1563, 3)          '脚質別著数（先行）
            kyakusitu3 = MidB2S(bBuff, start + 1566, 3)          '脚質別著数（差し）
            kyakusitu4 = MidB2S(bBuff, start + 1569, 3)          '脚質別著数（追込）
            ' raceCount is the last field, at 1572 through 1574, so a full record needs 1575 bytes
            ' from start. The method itself does not compare this with the length of bBuff.
            raceCount = MidB2S(bBuff, start + 1572, 3)          'レース数

        End Sub


    End Structure

    Partial Structure KISYU

        ''' <summary>
        ''' KISYU declares only public String fields in record order, from the same three-field
        ''' header UMA starts with through the recent graded-win slots. As structure fields of
        ''' reference type, they are Nothing until assigned. Copying a KISYU copies all 67 of them
        ''' at once.
        ''' </summary>
        Public recordSpec As String            'レコード種別
        Public dataKubun As String            'データ区分
        Public makeDate As String            'データ作成年月日
        ''' <summary>
        ''' kisyuCode sits right after the header, in the position where UMA keeps kettoNum.
        ''' </summary>
        Public kisyuCode As String            '騎手コード
        Public delKubun As String            '抹消区分
        ''' <summary>
        ''' issueDate carries the registration-date comment that UMA attaches to regDate, so the two
        ''' types use different names for the same kind of value.
        ''' </summary>
        Public issueDate As String            '登録年月日
        Public delDate As String            '抹消年月日
        Public birthDate As String            '生年月日
        Public kisyuName As String            '騎手名
        ''' <summary>
        ''' reserved is declared between kisyuName and kisyuNameKana, whereas UMA reads its reserved
        ''' bytes just after zaikyuFlag.
        ''' </summary>
        Public reserved As String            '予備
        Public kisyuNameKana As String            '騎手名カナ
        Public kisyuRyakusyo As String            '騎手名略称
        Public kisyuNameEng As String            '騎手名英字
        Public sexCD As String            '性別区分
        Public sikakuCD As String            '騎乗資格
        Public minaraiCD As String            '騎手見習コード
        ''' <summary>
        ''' tozaiCD and syotai reuse the UMA field names, though their comments here describe the
        ''' affiliated location and the invitation.
        ''' </summary>
        Public tozaiCD As String            '所属場所
        Public syotai As String            '招待
        Public chokyosiCode As String            '調教師コード
        Public chokyosiRyakusyo As String            '調教師名略称
        ''' <summary>
        ''' Two first-ride slots share one six-field layout and differ only by the digit after
        ''' hatuKiJyo. Code that fills or reads them must keep both slots in the same field order.
        ''' </summary>
        Public hatuKiJyo1Hatukijyoid As String            '発騎乗の場所1（発騎乗の場所)
        Public hatuKiJyo1SyussoTosu As String            '発騎乗の場所1（出走頭数)
        Public hatuKiJyo1KettoNum As String            '発騎乗の場所1（血統登録番号)
        Public hatuKiJyo1Bamei As String            '発騎乗の場所1（馬名)
        Public hatuKiJyo1KakuteiJyuni As String            '発騎乗の場所1（確定着順)
        Public hatuKiJyo1IJyoCD As String            '発騎乗の場所1（異常区分)
        Public hatuKiJyo2Hatukijyoid As String            '発騎乗の場所2（発騎乗の場所)
        Public hatuKiJyo2SyussoTosu As String            '発騎乗の場所2（出走頭数)
        Public hatuKiJyo2KettoNum As String            '発騎乗の場所2（血統登録番号)
        Public hatuKiJyo2Bamei As String            '発騎乗の場所2（馬名)
        Public hatuKiJyo2KakuteiJyuni As String            '発騎乗の場所2（確定着順)
        Public hatuKiJyo2IJyoCD As String            '発騎乗の場所2（異常区分)
        ''' <summary>
        ''' The first-win slots hold only four fields each, with no KakuteiJyuni or IJyoCD, so their
        ''' layout does not match the first-ride slots.
        ''' </summary>
        Public hatuSyori1Hatusyoriid As String            '初勝利1（発勝利の場所)
        Public hatuSyori1SyussoTosu As String            '初勝利1（出走頭数)
        Public hatuSyori1KettoNum As String            '初勝利1（血統登録番号)
        Public hatuSyori1Bamei As String            '初勝利1（馬名)
        Public hatuSyori2Hatusyoriid As String            '初勝利2（発勝利の場所)
        Public hatuSyori2SyussoTosu As String            '初勝利2（出走頭数)
        Public hatuSyori2KettoNum As String            '初勝利2（血統登録番号)
        Public hatuSyori2Bamei As String            '初勝利2（馬名)
        ''' <summary>
        ''' Three recent graded-win slots follow, with nine fields each. Each slot carries the race
        ''' name four ways: Hondai plus the Ryakusyo10, Ryakusyo6 and Ryakusyo3 abbreviations, along
        ''' with a grade code.
        ''' </summary>
        Public saikinJyusyo1SaikinJyusyoid As String            '最近重賞勝利1（最近重賞勝利の場所)
        Public saikinJyusyo1Hondai As String            '最近重賞勝利1（競走名本題)
        Public saikinJyusyo1Ryakusyo10 As String            '最近重賞勝利1（競走名略称１０)
        Public saikinJyusyo1Ryakusyo6 As String            '最近重賞勝利1（競走名略称６)
        Public saikinJyusyo1Ryakusyo3 As String            '最近重賞勝利1（競走名略称３)
        Public saikinJyusyo1GradeCD As String            '最近重賞勝利1（競走名重賞グレードコード)
        ''' <summary>
        ''' Each graded-win slot ends with the same runner-count, registration-number and horse-name
        ''' trio used in the first-ride and first-win slots.
        ''' </summary>
        Public saikinJyusyo1SyussoTosu As String            '最近重賞勝利1（出走頭数)
        Public saikinJyusyo1KettoNum As String            '最近重賞勝利1（血統登録番号)
        Public saikinJyusyo1Bamei As String            '最近重賞勝利1（馬名)
        Public saikinJyusyo2SaikinJyusyoid As String            '最近重賞勝利2（最近重賞勝利の場所)
        Public saikinJyusyo2Hondai As String            '最近重賞勝利2（競走名本題)
        Public saikinJyusyo2Ryakusyo10 As String            '最近重賞勝利2（競走名略称１０)
        Public saikinJyusyo2Ryakusyo6 As String            '最近重賞勝利2（競走名略称６)
        Public saikinJyusyo2Ryakusyo3 As String            '最近重賞勝利2（競走名略称３)
        Public saikinJyusyo2GradeCD As String            '最近重賞勝利2（競走名重賞グレードコード)
        Public saikinJyusyo2SyussoTosu As String            '最近重賞勝利2（出走頭数)
        Public saikinJyusyo2KettoNum As String            '最近重賞勝利2（血統登録番号)
        Public saikinJyusyo2Bamei As String            '最近重賞勝利2（馬名)
        ''' <summary>
        ''' Slot 3 repeats the nine-field layout of slots 1 and 2 with suffix 3, and its
        ''' saikinJyusyo3Bamei is the last field declared in KISYU.
        ''' </summary>
        Public saikinJyusyo3SaikinJyusyoid As String            '最近重賞勝利3（最近重賞勝利の場所)
        Public saikinJyusyo3Hondai As String            '最近重賞勝利3（競走名本題)
        Public saikinJyusyo3Ryakusyo10 As String            '最近重賞勝利3（競走名略称１０)
        Public saikinJyusyo3Ryakusyo6 As String            '最近重賞勝利3（競走名略称６)
        Public saikinJyusyo3Ryakusyo3 As String            '最近重賞勝利3（競走名略称３)
        Public saikinJyusyo3GradeCD As String            '最近重賞勝利3（競走名重賞グレードコード)
        Public saikinJyusyo3SyussoTosu As String            '最近重賞勝利3（出走頭数)
        Public saikinJyusyo3KettoNum As String            '最近重賞勝利3（血統登録番号)
        Public saikinJyusyo3Bamei As String            '最近重賞勝利3（馬名)

    End Structure
End Module
