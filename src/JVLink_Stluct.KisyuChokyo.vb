' Decodes fixed-width byte records into structure fields: each SetData cuts text out of bBuff at
' start plus a fixed offset and byte length via MidB2S, and does no validation or numeric parsing
' of the result. KISYU_SEISEKI.SetData fills one performance block from a KISYU record and takes
' its identity fields from that parent, so the parent must be filled before its blocks are.
' CHOKYO.SetData fills a whole trainer record, including three identically laid-out recent
' major-race groups. Each slice is contiguous: 1052 bytes for a performance block and 704 bytes
' for a trainer record, both counted from start.
Partial Module JVLink_Stluct
    '騎手マスタ 成績情報
    Partial Public Structure KISYU_SEISEKI
        ''' <summary>
        ''' Fills one performance block whose bytes begin at start inside bBuff. parent is only
        ''' read, never changed. index is the block's zero-based position and becomes the one-based
        ''' num. The slice runs from start to start + 1052, so bBuff needs at least that many bytes
        ''' for every field to be read in full.
        ''' </summary>
        Public Sub SetData(ByRef bBuff As Byte(), ByVal start As Integer, ByRef parent As KISYU, ByVal index As Integer)
            ' makeDate and kisyuCode come from parent rather than from bBuff, so each block
            ' carries the key of the record it belongs to; if parent has not been filled yet, the
            ' block copies whatever parent holds at that moment.
            makeDate = parent.makeDate
            kisyuCode = parent.kisyuCode
            ' Converts the zero-based index to a one-based text number, e.g. index 0 gives "1" and
            ' index 2 gives "3".
            num = CStr(index + 1)
            ' The block opens with the 4-byte year at offset 0, so every other offset is relative
            ' to this field.
            setYear = MidB2S(bBuff, start + 0, 4)
            ' Four 10-byte amount fields follow back to back at offsets 4, 14, 24 and 34, which
            ' ends the money section at offset 44.
            honSyokinHeichi = MidB2S(bBuff, start + 4, 10)
            honSyokinSyogai = MidB2S(bBuff, start + 14, 10)
            fukaSyokinHeichi = MidB2S(bBuff, start + 24, 10)
            fukaSyokinSyogai = MidB2S(bBuff, start + 34, 10)
            '条件別着回数
            heichiChakukaisu1 = MidB2S(bBuff, start + 44, 6)
            heichiChakukaisu2 = MidB2S(bBuff, start + 50, 6)
            heichiChakukaisu3 = MidB2S(bBuff, start + 56, 6)
            heichiChakukaisu4 = MidB2S(bBuff, start + 62, 6)
            heichiChakukaisu5 = MidB2S(bBuff, start + 68, 6)
            heichiChakukaisu6 = MidB2S(bBuff, start + 74, 6)
            ' The obstacle counts start at 80, which is 44 + 6 × 6, right after the six flat
            ' counts.
            syogaiChakukaisu1 = MidB2S(bBuff, start + 80, 6)
            syogaiChakukaisu2 = MidB2S(bBuff, start + 86, 6)
            syogaiChakukaisu3 = MidB2S(bBuff, start + 92, 6)
            syogaiChakukaisu4 = MidB2S(bBuff, start + 98, 6)
            syogaiChakukaisu5 = MidB2S(bBuff, start + 104, 6)
            syogaiChakukaisu6 = MidB2S(bBuff, start + 110, 6)
            '場別着回数
            jyo1Chakukaisu1 = MidB2S(bBuff, start + 116, 6)
            jyo1Chakukaisu2 = MidB2S(bBuff, start + 122, 6)
            jyo1Chakukaisu3 = MidB2S(bBuff, start + 128, 6)
            jyo1Chakukaisu4 = MidB2S(bBuff, start + 134, 6)
            jyo1Chakukaisu5 = MidB2S(bBuff, start + 140, 6)
            jyo1Chakukaisu6 = MidB2S(bBuff, start + 146, 6)
            ' Venue 2 starts at 116 + 36 = 152, one 36-byte group after venue 1.
            jyo2Chakukaisu1 = MidB2S(bBuff, start + 152, 6)
            jyo2Chakukaisu2 = MidB2S(bBuff, start + 158, 6)
            jyo2Chakukaisu3 = MidB2S(bBuff, start + 164, 6)
            jyo2Chakukaisu4 = MidB2S(bBuff, start + 170, 6)
            jyo2Chakukaisu5 = MidB2S(bBuff, start + 176, 6)
            jyo2Chakukaisu6 = MidB2S(bBuff, start + 182, 6)
            jyo3Chakukaisu1 = MidB2S(bBuff, start + 188, 6)
            jyo3Chakukaisu2 = MidB2S(bBuff, start + 194, 6)
            jyo3Chakukaisu3 = MidB2S(bBuff, start + 200, 6)
            jyo3Chakukaisu4 = MidB2S(bBuff, start + 206, 6)
            jyo3Chakukaisu5 = MidB2S(bBuff, start + 212, 6)
            jyo3Chakukaisu6 = MidB2S(bBuff, start + 218, 6)
            jyo4Chakukaisu1 = MidB2S(bBuff, start + 224, 6)
            jyo4Chakukaisu2 = MidB2S(bBuff, start + 230, 6)
            jyo4Chakukaisu3 = MidB2S(bBuff, start + 236, 6)
            jyo4Chakukaisu4 = MidB2S(bBuff, start + 242, 6)
            jyo4Chakukaisu5 = MidB2S(bBuff, start + 248, 6)
            jyo4Chakukaisu6 = MidB2S(bBuff, start + 254, 6)
            jyo5Chakukaisu1 = MidB2S(bBuff, start + 260, 6)
            jyo5Chakukaisu2 = MidB2S(bBuff, start + 266, 6)
            jyo5Chakukaisu3 = MidB2S(bBuff, start + 272, 6)
            jyo5Chakukaisu4 = MidB2S(bBuff, start + 278, 6)
            jyo5Chakukaisu5 = MidB2S(bBuff, start + 284, 6)
            jyo5Chakukaisu6 = MidB2S(bBuff, start + 290, 6)
            jyo6Chakukaisu1 = MidB2S(bBuff, start + 296, 6)
            jyo6Chakukaisu2 = MidB2S(bBuff, start + 302, 6)
            jyo6Chakukaisu3 = MidB2S(bBuff, start + 308, 6)
            jyo6Chakukaisu4 = MidB2S(bBuff, start + 314, 6)
            jyo6Chakukaisu5 = MidB2S(bBuff, start + 320, 6)
            jyo6Chakukaisu6 = MidB2S(bBuff, start + 326, 6)
            jyo7Chakukaisu1 = MidB2S(bBuff, start + 332, 6)
            jyo7Chakukaisu2 = MidB2S(bBuff, start + 338, 6)
            jyo7Chakukaisu3 = MidB2S(bBuff, start + 344, 6)
            jyo7Chakukaisu4 = MidB2S(bBuff, start + 350, 6)
            jyo7Chakukaisu5 = MidB2S(bBuff, start + 356, 6)
            jyo7Chakukaisu6 = MidB2S(bBuff, start + 362, 6)
            jyo8Chakukaisu1 = MidB2S(bBuff, start + 368, 6)
            jyo8Chakukaisu2 = MidB2S(bBuff, start + 374, 6)
            jyo8Chakukaisu3 = MidB2S(bBuff, start + 380, 6)
            jyo8Chakukaisu4 = MidB2S(bBuff, start + 386, 6)
            jyo8Chakukaisu5 = MidB2S(bBuff, start + 392, 6)
            jyo8Chakukaisu6 = MidB2S(bBuff, start + 398, 6)
            jyo9Chakukaisu1 = MidB2S(bBuff, start + 404, 6)
            jyo9Chakukaisu2 = MidB2S(bBuff, start + 410, 6)
            jyo9Chakukaisu3 = MidB2S(bBuff, start + 416, 6)
            jyo9Chakukaisu4 = MidB2S(bBuff, start + 422, 6)
            jyo9Chakukaisu5 = MidB2S(bBuff, start + 428, 6)
            jyo9Chakukaisu6 = MidB2S(bBuff, start + 434, 6)
            ' Venue 10 starts at 116 + 9 × 36 = 440; any offset edited in this run must keep that
            ' 36-byte stride.
            jyo10Chakukaisu1 = MidB2S(bBuff, start + 440, 6)
            jyo10Chakukaisu2 = MidB2S(bBuff, start + 446, 6)
            jyo10Chakukaisu3 = MidB2S(bBuff, start + 452, 6)
            jyo10Chakukaisu4 = MidB2S(bBuff, start + 458, 6)
            jyo10Chakukaisu5 = MidB2S(bBuff, start + 464, 6)
            jyo10Chakukaisu6 = MidB2S(bBuff, start + 470, 6)
            jyo11Chakukaisu1 = MidB2S(bBuff, start + 476, 6)
            jyo11Chakukaisu2 = MidB2S(bBuff, start + 482, 6)
            jyo11Chakukaisu3 = MidB2S(bBuff, start + 488, 6)
            jyo11Chakukaisu4 = MidB2S(bBuff, start + 494, 6)
            jyo11Chakukaisu5 = MidB2S(bBuff, start + 500, 6)
            jyo11Chakukaisu6 = MidB2S(bBuff, start + 506, 6)
            jyo12Chakukaisu1 = MidB2S(bBuff, start + 512, 6)
            jyo12Chakukaisu2 = MidB2S(bBuff, start + 518, 6)
            jyo12Chakukaisu3 = MidB2S(bBuff, start + 524, 6)
            jyo12Chakukaisu4 = MidB2S(bBuff, start + 530, 6)
            jyo12Chakukaisu5 = MidB2S(bBuff, start + 536, 6)
            jyo12Chakukaisu6 = MidB2S(bBuff, start + 542, 6)
            jyo13Chakukaisu1 = MidB2S(bBuff, start + 548, 6)
            jyo13Chakukaisu2 = MidB2S(bBuff, start + 554, 6)
            jyo13Chakukaisu3 = MidB2S(bBuff, start + 560, 6)
            jyo13Chakukaisu4 = MidB2S(bBuff, start + 566, 6)
            jyo13Chakukaisu5 = MidB2S(bBuff, start + 572, 6)
            jyo13Chakukaisu6 = MidB2S(bBuff, start + 578, 6)
            jyo14Chakukaisu1 = MidB2S(bBuff, start + 584, 6)
            jyo14Chakukaisu2 = MidB2S(bBuff, start + 590, 6)
            jyo14Chakukaisu3 = MidB2S(bBuff, start + 596, 6)
            jyo14Chakukaisu4 = MidB2S(bBuff, start + 602, 6)
            jyo14Chakukaisu5 = MidB2S(bBuff, start + 608, 6)
            jyo14Chakukaisu6 = MidB2S(bBuff, start + 614, 6)
            jyo15Chakukaisu1 = MidB2S(bBuff, start + 620, 6)
            jyo15Chakukaisu2 = MidB2S(bBuff, start + 626, 6)
            jyo15Chakukaisu3 = MidB2S(bBuff, start + 632, 6)
            jyo15Chakukaisu4 = MidB2S(bBuff, start + 638, 6)
            jyo15Chakukaisu5 = MidB2S(bBuff, start + 644, 6)
            jyo15Chakukaisu6 = MidB2S(bBuff, start + 650, 6)
            jyo16Chakukaisu1 = MidB2S(bBuff, start + 656, 6)
            jyo16Chakukaisu2 = MidB2S(bBuff, start + 662, 6)
            jyo16Chakukaisu3 = MidB2S(bBuff, start + 668, 6)
            jyo16Chakukaisu4 = MidB2S(bBuff, start + 674, 6)
            jyo16Chakukaisu5 = MidB2S(bBuff, start + 680, 6)
            jyo16Chakukaisu6 = MidB2S(bBuff, start + 686, 6)
            jyo17Chakukaisu1 = MidB2S(bBuff, start + 692, 6)
            jyo17Chakukaisu2 = MidB2S(bBuff, start + 698, 6)
            jyo17Chakukaisu3 = MidB2S(bBuff, start + 704, 6)
            jyo17Chakukaisu4 = MidB2S(bBuff, start + 710, 6)
            jyo17Chakukaisu5 = MidB2S(bBuff, start + 716, 6)
            jyo17Chakukaisu6 = MidB2S(bBuff, start + 722, 6)
            jyo18Chakukaisu1 = MidB2S(bBuff, start + 728, 6)
            jyo18Chakukaisu2 = MidB2S(bBuff, start + 734, 6)
            jyo18Chakukaisu3 = MidB2S(bBuff, start + 740, 6)
            jyo18Chakukaisu4 = MidB2S(bBuff, start + 746, 6)
            jyo18Chakukaisu5 = MidB2S(bBuff, start + 752, 6)
            jyo18Chakukaisu6 = MidB2S(bBuff, start + 758, 6)
            jyo19Chakukaisu1 = MidB2S(bBuff, start + 764, 6)
            jyo19Chakukaisu2 = MidB2S(bBuff, start + 770, 6)
            jyo19Chakukaisu3 = MidB2S(bBuff, start + 776, 6)
            jyo19Chakukaisu4 = MidB2S(bBuff, start + 782, 6)
            jyo19Chakukaisu5 = MidB2S(bBuff, start + 788, 6)
            jyo19Chakukaisu6 = MidB2S(bBuff, start + 794, 6)
            ' Venue 20 starts at 116 + 19 × 36 = 800, and its last count ends at 836, where the
            ' distance section begins.
            jyo20Chakukaisu1 = MidB2S(bBuff, start + 800, 6)
            jyo20Chakukaisu2 = MidB2S(bBuff, start + 806, 6)
            jyo20Chakukaisu3 = MidB2S(bBuff, start + 812, 6)
            jyo20Chakukaisu4 = MidB2S(bBuff, start + 818, 6)
            jyo20Chakukaisu5 = MidB2S(bBuff, start + 824, 6)
            jyo20Chakukaisu6 = MidB2S(bBuff, start + 830, 6)
            '距離別着回数
            kyori1Chakukaisu1 = MidB2S(bBuff, start + 836, 6)
            kyori1Chakukaisu2 = MidB2S(bBuff, start + 842, 6)
            kyori1Chakukaisu3 = MidB2S(bBuff, start + 848, 6)
            kyori1Chakukaisu4 = MidB2S(bBuff, start + 854, 6)
            kyori1Chakukaisu5 = MidB2S(bBuff, start + 860, 6)
            kyori1Chakukaisu6 = MidB2S(bBuff, start + 866, 6)
            kyori2Chakukaisu1 = MidB2S(bBuff, start + 872, 6)
            kyori2Chakukaisu2 = MidB2S(bBuff, start + 878, 6)
            kyori2Chakukaisu3 = MidB2S(bBuff, start + 884, 6)
            kyori2Chakukaisu4 = MidB2S(bBuff, start + 890, 6)
            kyori2Chakukaisu5 = MidB2S(bBuff, start + 896, 6)
            kyori2Chakukaisu6 = MidB2S(bBuff, start + 902, 6)
            kyori3Chakukaisu1 = MidB2S(bBuff, start + 908, 6)
            kyori3Chakukaisu2 = MidB2S(bBuff, start + 914, 6)
            kyori3Chakukaisu3 = MidB2S(bBuff, start + 920, 6)
            kyori3Chakukaisu4 = MidB2S(bBuff, start + 926, 6)
            kyori3Chakukaisu5 = MidB2S(bBuff, start + 932, 6)
            kyori3Chakukaisu6 = MidB2S(bBuff, start + 938, 6)
            kyori4Chakukaisu1 = MidB2S(bBuff, start + 944, 6)
            kyori4Chakukaisu2 = MidB2S(bBuff, start + 950, 6)
            kyori4Chakukaisu3 = MidB2S(bBuff, start + 956, 6)
            kyori4Chakukaisu4 = MidB2S(bBuff, start + 962, 6)
            kyori4Chakukaisu5 = MidB2S(bBuff, start + 968, 6)
            kyori4Chakukaisu6 = MidB2S(bBuff, start + 974, 6)
            kyori5Chakukaisu1 = MidB2S(bBuff, start + 980, 6)
            kyori5Chakukaisu2 = MidB2S(bBuff, start + 986, 6)
            kyori5Chakukaisu3 = MidB2S(bBuff, start + 992, 6)
            kyori5Chakukaisu4 = MidB2S(bBuff, start + 998, 6)
            kyori5Chakukaisu5 = MidB2S(bBuff, start + 1004, 6)
            kyori5Chakukaisu6 = MidB2S(bBuff, start + 1010, 6)
            kyori6Chakukaisu1 = MidB2S(bBuff, start + 1016, 6)
            kyori6Chakukaisu2 = MidB2S(bBuff, start + 1022, 6)
            kyori6Chakukaisu3 = MidB2S(bBuff, start + 1028, 6)
            kyori6Chakukaisu4 = MidB2S(bBuff, start + 1034, 6)
            kyori6Chakukaisu5 = MidB2S(bBuff, start + 1040, 6)
            ' The last count covers offsets 1046 to 1051, so the block is 1052 bytes long;
            ' inserting or resizing any earlier field shifts every later offset.
            kyori6Chakukaisu6 = MidB2S(bBuff, start + 1046, 6)
        End Sub
    End Structure
    '調教師マスタ
    Public Structure CHOKYO
        ''' <summary>
        ''' Every field is held as text cut from the record by SetData. The byte width in each 構成
        ''' note is the length SetData passes, e.g. recordSpec is 2 bytes at offset 0.
        ''' </summary>
        Public recordSpec As String '制約) ０ＣＨＯ 構成) ９（２） レコードスペック
        Public dataKubun As String '制約) ７ 構成) ９（１） データ区分
        Public makeDate As String '制約) 使用しない 構成) ９（８） データ作成年月日
        Public chokyosiCode As String '調教師コード 制約) 英数 構成) Ｘ（５）
        Public delKubun As String '制約) 何かしらのフラグが立てられている 構成) ９（１） 抹消区分
        Public issueDate As String '免許交付年月日 制約) 英数 構成) Ｘ（８）
        Public delDate As String '制約) 何かしらのフラグが立てられている 構成) ９（８） 抹消年月日
        Public birthDate As String '制約) 未設定となっている場合あり 構成) ９（８） 年月日
        ''' <summary>
        ''' Full-width widths are counted in bytes, not characters: the 34-byte name holds 17
        ''' full-width characters, so its read length is 34.
        ''' </summary>
        Public chokyosiName As String '制約) 漢字であることが望ましい 構成) Ｘ（３４） 全角１７文字
        Public chokyosiNameKana As String '制約) カナ 構成) Ｘ（３０） 半角
        Public chokyosiRyakusyo As String '制約) 漢字であることが望ましい 構成) Ｘ（８） 全角４文字
        Public chokyosiNameEng As String '制約) 全角小文字 構成) Ｘ（８０）
        Public sexCD As String '制約) 1:男 構成) ９（１）
        ''' <summary>
        ''' tozaiCD is kept as the raw one-byte code; no mapping to a region happens in this
        ''' structure.
        ''' </summary>
        Public tozaiCD As String '制約) ''１''：美浦 ''２''：栗東 ''３''：地方 ''４''：海外 構成) ９（１）
        Public syotai As String '制約) 未設定となっている場合あり 構成) Ｘ（２０） 半角
        ''' <summary>
        ''' Three recent major-race groups follow, each with the same nine fields totalling 163
        ''' bytes (16 + 60 + 20 + 12 + 6 + 1 + 2 + 10 + 36).
        ''' </summary>
        Public saikinJyusyo1SaikinJyusyoid As String '最近重賞勝利年月日 制約) 使用しない 構成) Ｘ（１６） 半角
        Public saikinJyusyo1Hondai As String '最近重賞競走名 制約) 構成) Ｘ（６０） 全角３０文字
        Public saikinJyusyo1Ryakusyo10 As String '最近重賞競走名 制約) 構成) Ｘ（２０） 全角１０文字
        Public saikinJyusyo1Ryakusyo6 As String '最近重賞競走名 制約) 構成) Ｘ（１２） 全角６文字
        Public saikinJyusyo1Ryakusyo3 As String '最近重賞競走名 制約) 構成) Ｘ（６） 全角３文字
        Public saikinJyusyo1GradeCD As String '重賞競走格付コード 制約) 空白とすることが望ましい 構成) Ｘ（１） 半角
        Public saikinJyusyo1SyussoTosu As String '出走頭数 制約) 1～18 構成) ９（２）
        Public saikinJyusyo1KettoNum As String '血統登録番号 構成) ９（１０）
        Public saikinJyusyo1Bamei As String '馬名 制約) 未設定となっている場合あり 構成) Ｘ（３６） 全角１８文字
        ''' <summary>
        ''' The second group repeats the first group's fields and widths, starting 163 bytes later.
        ''' </summary>
        Public saikinJyusyo2SaikinJyusyoid As String '最近重賞勝利年月日 制約) 使用しない 構成) Ｘ（１６） 半角
        Public saikinJyusyo2Hondai As String '最近重賞競走名 制約) 構成) Ｘ（６０） 全角３０文字
        Public saikinJyusyo2Ryakusyo10 As String '最近重賞競走名 制約) 構成) Ｘ（２０） 全角１０文字
        Public saikinJyusyo2Ryakusyo6 As String '最近重賞競走名 制約) 構成) Ｘ（１２） 全角６文字
        Public saikinJyusyo2Ryakusyo3 As String '最近重賞競走名 制約) 構成) Ｘ（６） 全角３文字
        Public saikinJyusyo2GradeCD As String '重賞競走格付コード 制約) 空白とすることが望ましい 構成) Ｘ（１） 半角
        Public saikinJyusyo2SyussoTosu As String '出走頭数 制約) 1～18 構成) ９（２）
        Public saikinJyusyo2KettoNum As String '血統登録番号 構成) ９（１０）
        Public saikinJyusyo2Bamei As String '馬名 制約) 未設定となっている場合あり 構成) Ｘ（３６） 全角１８文字
        ''' <summary>
        ''' The third group is the last part of the record and ends it.
        ''' </summary>
        Public saikinJyusyo3SaikinJyusyoid As String '最近重賞勝利年月日 制約) 使用しない 構成) Ｘ（１６） 半角
        Public saikinJyusyo3Hondai As String '最近重賞競走名 制約) 構成) Ｘ（６０） 全角３０文字
        Public saikinJyusyo3Ryakusyo10 As String '最近重賞競走名 制約) 構成) Ｘ（２０） 全角１０文字
        Public saikinJyusyo3Ryakusyo6 As String '最近重賞競走名 制約) 構成) Ｘ（１２） 全角６文字
        Public saikinJyusyo3Ryakusyo3 As String '最近重賞競走名 制約) 構成) Ｘ（６） 全角３文字
        Public saikinJyusyo3GradeCD As String '重賞競走格付コード 制約) 空白とすることが望ましい 構成) Ｘ（１） 半角
        Public saikinJyusyo3SyussoTosu As String '出走頭数 制約) 1～18 構成) ９（２）
        Public saikinJyusyo3KettoNum As String '血統登録番号 構成) ９（１０）
        Public saikinJyusyo3Bamei As String '馬名 制約) 未設定となっている場合あり 構成) Ｘ（３６） 全角１８文字

        ''' <summary>
        ''' Fills every field from the bytes at start. Offsets are contiguous, so each equals the
        ''' previous offset plus the previous width, e.g. the name at 41 plus 34 gives the kana name
        ''' at 75. Any change to one width moves all the fields after it.
        ''' </summary>
        Public Sub SetData(ByRef bBuff As Byte(), ByVal start As Integer)
            ' The record opens with the 2-byte recordSpec at offset 0 and the 1-byte dataKubun at
            ' offset 2.
            recordSpec = MidB2S(bBuff, start + 0, 2)
            dataKubun = MidB2S(bBuff, start + 2, 1)
            ' Unlike KISYU_SEISEKI, which copies makeDate from its parent, this record reads its
            ' own makeDate from offset 3.
            makeDate = MidB2S(bBuff, start + 3, 8)
            chokyosiCode = MidB2S(bBuff, start + 11, 5)
            delKubun = MidB2S(bBuff, start + 16, 1)
            issueDate = MidB2S(bBuff, start + 17, 8)
            delDate = MidB2S(bBuff, start + 25, 8)
            ' birthDate is read as an 8-byte text, like the issue date at 17 and the deletion date
            ' at 25, so an unset date is passed on as whatever bytes the record holds.
            birthDate = MidB2S(bBuff, start + 33, 8)
            chokyosiName = MidB2S(bBuff, start + 41, 34)
            chokyosiNameKana = MidB2S(bBuff, start + 75, 30)
            chokyosiRyakusyo = MidB2S(bBuff, start + 105, 8)
            ' The English name is the widest field, 80 bytes from 113 to 192, which puts the
            ' one-byte sexCD at 193 and tozaiCD at 194.
            chokyosiNameEng = MidB2S(bBuff, start + 113, 80)
            sexCD = MidB2S(bBuff, start + 193, 1)
            tozaiCD = MidB2S(bBuff, start + 194, 1)
            ' syotai covers 195 to 214, which is where the race groups begin.
            syotai = MidB2S(bBuff, start + 195, 20)
            ' Group 1 starts at 215. Within each group the field offsets are +0, +16, +76, +96,
            ' +108, +114, +115, +117 and +127; for example, the horse name is at 215 + 127 = 342.
            saikinJyusyo1SaikinJyusyoid = MidB2S(bBuff, start + 215, 16)
            saikinJyusyo1Hondai = MidB2S(bBuff, start + 231, 60)
            saikinJyusyo1Ryakusyo10 = MidB2S(bBuff, start + 291, 20)
            saikinJyusyo1Ryakusyo6 = MidB2S(bBuff, start + 311, 12)
            saikinJyusyo1Ryakusyo3 = MidB2S(bBuff, start + 323, 6)
            saikinJyusyo1GradeCD = MidB2S(bBuff, start + 329, 1)
            ' SyussoTosu is read as 2 bytes of text; nothing here checks it against a numeric
            ' range.
            saikinJyusyo1SyussoTosu = MidB2S(bBuff, start + 330, 2)
            saikinJyusyo1KettoNum = MidB2S(bBuff, start + 332, 10)
            saikinJyusyo1Bamei = MidB2S(bBuff, start + 342, 36)
            ' Group 2 starts at 215 + 163 = 378, and its fields keep the same relative offsets as
            ' group 1 (horse name at 378 + 127 = 505).
            saikinJyusyo2SaikinJyusyoid = MidB2S(bBuff, start + 378, 16)
            saikinJyusyo2Hondai = MidB2S(bBuff, start + 394, 60)
            saikinJyusyo2Ryakusyo10 = MidB2S(bBuff, start + 454, 20)
            saikinJyusyo2Ryakusyo6 = MidB2S(bBuff, start + 474, 12)
            saikinJyusyo2Ryakusyo3 = MidB2S(bBuff, start + 486, 6)
            saikinJyusyo2GradeCD = MidB2S(bBuff, start + 492, 1)
            saikinJyusyo2SyussoTosu = MidB2S(bBuff, start + 493, 2)
            saikinJyusyo2KettoNum = MidB2S(bBuff, start + 495, 10)
            saikinJyusyo2Bamei = MidB2S(bBuff, start + 505, 36)
            ' Group 3 starts at 378 + 163 = 541; its grade code sits at 541 + 114 = 655.
            saikinJyusyo3SaikinJyusyoid = MidB2S(bBuff, start + 541, 16)
            saikinJyusyo3Hondai = MidB2S(bBuff, start + 557, 60)
            saikinJyusyo3Ryakusyo10 = MidB2S(bBuff, start + 617, 20)
            saikinJyusyo3Ryakusyo6 = MidB2S(bBuff, start + 637, 12)
            saikinJyusyo3Ryakusyo3 = MidB2S(bBuff, start + 649, 6)
            saikinJyusyo3GradeCD = MidB2S(bBuff, start + 655, 1)
            saikinJyusyo3SyussoTosu = MidB2S(bBuff, start + 656, 2)
            saikinJyusyo3KettoNum = MidB2S(bBuff, start + 658, 10)
            ' The last field covers 668 to 703, so the record is 704 bytes long and bBuff needs at
            ' least start + 704 bytes for every field to be read in full.
            saikinJyusyo3Bamei = MidB2S(bBuff, start + 668, 36)
        End Sub
    End Structure
End Module
