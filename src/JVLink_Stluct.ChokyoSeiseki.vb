' Holds fixed-width record layouts as structures of String fields, and turns one block of a byte
' buffer into one CHOKYO_SEISEKI by slicing it at hard-coded offsets. SetData holds all of the
' logic. It takes the buffer, a starting offset, a CHOKYO value and a zero-based index. It copies
' two key fields from that CHOKYO, numbers the block from the index, then reads 173 consecutive
' slices through JVLink_Stluct.MidB2S. The slices run back to back from start to start + 1052,
' matching the Sizeof note on the structure, while SEISAN declares fields only and has no filling
' logic here.
Partial Module JVLink_Stluct

    ''' <summary>
    ''' Each instance describes one 1052-byte block of a buffer, plus three values that do not come
    ''' from that block. Every member is a String, so amounts and counts stay as the text SetData
    ''' cuts out, and callers must convert them before doing arithmetic. Fields are declared in the
    ''' same order as their byte offsets, so this list doubles as a map of the block layout.
    ''' </summary>
    Public Structure CHOKYO_SEISEKI
        ''' <summary>
        ''' Not read from bBuff: SetData copies this field and chokyosiCode from the parent CHOKYO.
        ''' Every block filled from the same parent therefore shares both values, and they link the
        ''' block back to that parent.
        ''' </summary>
        Public makeDate As String '//@データ作成年月日
        Public chokyosiCode As String '//@調教師コード
        ''' <summary>
        ''' One-based position text built from the zero-based index argument, so index 0 yields "1"
        ''' and index 5 yields "6". CStr of an Integer gives plain digits with no leading zeros or
        ''' padding.
        ''' </summary>
        Public num As String '//@インデックス
        ''' <summary>
        ''' First slice of the block: four bytes at offset 0 relative to start.
        ''' </summary>
        Public setYear As String '//当年データセット済み
        ''' <summary>
        ''' The four prize fields are 10 bytes each and sit back to back at offsets 4, 14, 24 and
        ''' 34, ending at 44. The Heichi and Syogai fields differ only in which slice they receive.
        ''' </summary>
        Public honSyokinHeichi As String '//本賞金合計
        Public honSyokinSyogai As String '//本賞金合計
        Public fukaSyokinHeichi As String '//付加賞金合計
        Public fukaSyokinSyogai As String '//付加賞金合計
        ''' <summary>
        ''' Suffixes 1 to 6 name the six slots of a group, and slot k of the heichi group sits at 44
        ''' + (k - 1) * 6. For example, heichiChakukaisu4 is at 44 + 18 = 62, and the whole group
        ''' spans 36 bytes.
        ''' </summary>
        Public heichiChakukaisu1 As String '//平地着回数
        Public heichiChakukaisu2 As String '//平地着回数
        Public heichiChakukaisu3 As String '//平地着回数
        Public heichiChakukaisu4 As String '//平地着回数
        Public heichiChakukaisu5 As String '//平地着回数
        Public heichiChakukaisu6 As String '//平地着回数
        ''' <summary>
        ''' The syogai group uses the same six-slot, six-byte pattern starting at 80, directly after
        ''' the heichi group, and ends at 116. The two groups together occupy 72 bytes.
        ''' </summary>
        Public syogaiChakukaisu1 As String '//障害着回数
        Public syogaiChakukaisu2 As String '//障害着回数
        Public syogaiChakukaisu3 As String '//障害着回数
        Public syogaiChakukaisu4 As String '//障害着回数
        Public syogaiChakukaisu5 As String '//障害着回数
        Public syogaiChakukaisu6 As String '//障害着回数
        ''' <summary>
        ''' Twenty jyo groups of six slots follow, each 36 bytes long, with slot k of group N at 116
        ''' + (N - 1) * 36 + (k - 1) * 6. For example, jyo3Chakukaisu2 is at 116 + 72 + 6 = 194.
        ''' Inserting, removing or resizing a group here shifts every later offset in SetData.
        ''' </summary>
        Public jyo1Chakukaisu1 As String '//場別_場コード
        Public jyo1Chakukaisu2 As String '//場別_場コード
        Public jyo1Chakukaisu3 As String '//場別_場コード
        Public jyo1Chakukaisu4 As String '//場別_場コード
        Public jyo1Chakukaisu5 As String '//場別_場コード
        Public jyo1Chakukaisu6 As String '//場別_場コード
        Public jyo2Chakukaisu1 As String '//場別_場コード
        Public jyo2Chakukaisu2 As String '//場別_場コード
        Public jyo2Chakukaisu3 As String '//場別_場コード
        Public jyo2Chakukaisu4 As String '//場別_場コード
        Public jyo2Chakukaisu5 As String '//場別_場コード
        Public jyo2Chakukaisu6 As String '//場別_場コード
        Public jyo3Chakukaisu1 As String '//場別_場コード
        Public jyo3Chakukaisu2 As String '//場別_場コード
        Public jyo3Chakukaisu3 As String '//場別_場コード
        Public jyo3Chakukaisu4 As String '//場別_場コード
        Public jyo3Chakukaisu5 As String '//場別_場コード
        Public jyo3Chakukaisu6 As String '//場別_場コード
        Public jyo4Chakukaisu1 As String '//場別_場コード
        Public jyo4Chakukaisu2 As String '//場別_場コード
        Public jyo4Chakukaisu3 As String '//場別_場コード
        Public jyo4Chakukaisu4 As String '//場別_場コード
        Public jyo4Chakukaisu5 As String '//場別_場コード
        Public jyo4Chakukaisu6 As String '//場別_場コード
        Public jyo5Chakukaisu1 As String '//場別_場コード
        Public jyo5Chakukaisu2 As String '//場別_場コード
        Public jyo5Chakukaisu3 As String '//場別_場コード
        Public jyo5Chakukaisu4 As String '//場別_場コード
        Public jyo5Chakukaisu5 As String '//場別_場コード
        Public jyo5Chakukaisu6 As String '//場別_場コード
        Public jyo6Chakukaisu1 As String '//場別_場コード
        Public jyo6Chakukaisu2 As String '//場別_場コード
        Public jyo6Chakukaisu3 As String '//場別_場コード
        Public jyo6Chakukaisu4 As String '//場別_場コード
        Public jyo6Chakukaisu5 As String '//場別_場コード
        Public jyo6Chakukaisu6 As String '//場別_場コード
        Public jyo7Chakukaisu1 As String '//場別_場コード
        Public jyo7Chakukaisu2 As String '//場別_場コード
        Public jyo7Chakukaisu3 As String '//場別_場コード
        Public jyo7Chakukaisu4 As String '//場別_場コード
        Public jyo7Chakukaisu5 As String '//場別_場コード
        Public jyo7Chakukaisu6 As String '//場別_場コード
        Public jyo8Chakukaisu1 As String '//場別_場コード
        Public jyo8Chakukaisu2 As String '//場別_場コード
        Public jyo8Chakukaisu3 As String '//場別_場コード
        Public jyo8Chakukaisu4 As String '//場別_場コード
        Public jyo8Chakukaisu5 As String '//場別_場コード
        Public jyo8Chakukaisu6 As String '//場別_場コード
        Public jyo9Chakukaisu1 As String '//場別_場コード
        Public jyo9Chakukaisu2 As String '//場別_場コード
        Public jyo9Chakukaisu3 As String '//場別_場コード
        Public jyo9Chakukaisu4 As String '//場別_場コード
        Public jyo9Chakukaisu5 As String '//場別_場コード
        Public jyo9Chakukaisu6 As String '//場別_場コード
        ''' <summary>
        ''' Group 10 starts at 116 + 9 * 36 = 440, following the same stride as the groups before
        ''' it.
        ''' </summary>
        Public jyo10Chakukaisu1 As String '//場別_場コード
        Public jyo10Chakukaisu2 As String '//場別_場コード
        Public jyo10Chakukaisu3 As String '//場別_場コード
        Public jyo10Chakukaisu4 As String '//場別_場コード
        Public jyo10Chakukaisu5 As String '//場別_場コード
        Public jyo10Chakukaisu6 As String '//場別_場コード
        Public jyo11Chakukaisu1 As String '//場別_場コード
        Public jyo11Chakukaisu2 As String '//場別_場コード
        Public jyo11Chakukaisu3 As String '//場別_場コード
        Public jyo11Chakukaisu4 As String '//場別_場コード
        Public jyo11Chakukaisu5 As String '//場別_場コード
        Public jyo11Chakukaisu6 As String '//場別_場コード
        Public jyo12Chakukaisu1 As String '//場別_場コード
        Public jyo12Chakukaisu2 As String '//場別_場コード
        Public jyo12Chakukaisu3 As String '//場別_場コード
        Public jyo12Chakukaisu4 As String '//場別_場コード
        Public jyo12Chakukaisu5 As String '//場別_場コード
        Public jyo12Chakukaisu6 As String '//場別_場コード
        Public jyo13Chakukaisu1 As String '//場別_場コード
        Public jyo13Chakukaisu2 As String '//場別_場コード
        Public jyo13Chakukaisu3 As String '//場別_場コード
        Public jyo13Chakukaisu4 As String '//場別_場コード
        Public jyo13Chakukaisu5 As String '//場別_場コード
        Public jyo13Chakukaisu6 As String '//場別_場コード
        Public jyo14Chakukaisu1 As String '//場別_場コード
        Public jyo14Chakukaisu2 As String '//場別_場コード
        Public jyo14Chakukaisu3 As String '//場別_場コード
        Public jyo14Chakukaisu4 As String '//場別_場コード
        Public jyo14Chakukaisu5 As String '//場別_場コード
        Public jyo14Chakukaisu6 As String '//場別_場コード
        Public jyo15Chakukaisu1 As String '//場別_場コード
        Public jyo15Chakukaisu2 As String '//場別_場コード
        Public jyo15Chakukaisu3 As String '//場別_場コード
        Public jyo15Chakukaisu4 As String '//場別_場コード
        Public jyo15Chakukaisu5 As String '//場別_場コード
        Public jyo15Chakukaisu6 As String '//場別_場コード
        Public jyo16Chakukaisu1 As String '//場別_場コード
        Public jyo16Chakukaisu2 As String '//場別_場コード
        Public jyo16Chakukaisu3 As String '//場別_場コード
        Public jyo16Chakukaisu4 As String '//場別_場コード
        Public jyo16Chakukaisu5 As String '//場別_場コード
        Public jyo16Chakukaisu6 As String '//場別_場コード
        Public jyo17Chakukaisu1 As String '//場別_場コード
        Public jyo17Chakukaisu2 As String '//場別_場コード
        Public jyo17Chakukaisu3 As String '//場別_場コード
        Public jyo17Chakukaisu4 As String '//場別_場コード
        Public jyo17Chakukaisu5 As String '//場別_場コード
        Public jyo17Chakukaisu6 As String '//場別_場コード
        Public jyo18Chakukaisu1 As String '//場別_場コード
        Public jyo18Chakukaisu2 As String '//場別_場コード
        Public jyo18Chakukaisu3 As String '//場別_場コード
        Public jyo18Chakukaisu4 As String '//場別_場コード
        Public jyo18Chakukaisu5 As String '//場別_場コード
        Public jyo18Chakukaisu6 As String '//場別_場コード
        Public jyo19Chakukaisu1 As String '//場別_場コード
        Public jyo19Chakukaisu2 As String '//場別_場コード
        Public jyo19Chakukaisu3 As String '//場別_場コード
        Public jyo19Chakukaisu4 As String '//場別_場コード
        Public jyo19Chakukaisu5 As String '//場別_場コード
        Public jyo19Chakukaisu6 As String '//場別_場コード
        ''' <summary>
        ''' jyo20 is the last jyo group and covers 800 up to 836. The jyo groups as a whole
        ''' therefore span 116 to 836, which is 20 * 36 = 720 bytes.
        ''' </summary>
        Public jyo20Chakukaisu1 As String '//場別_場コード
        Public jyo20Chakukaisu2 As String '//場別_場コード
        Public jyo20Chakukaisu3 As String '//場別_場コード
        Public jyo20Chakukaisu4 As String '//場別_場コード
        Public jyo20Chakukaisu5 As String '//場別_場コード
        Public jyo20Chakukaisu6 As String '//場別_場コード
        ''' <summary>
        ''' Six kyori groups continue the same pattern from 836, with slot k of group N at 836 + (N
        ''' - 1) * 36 + (k - 1) * 6. For example, kyori5Chakukaisu1 is at 836 + 144 = 980.
        ''' </summary>
        Public kyori1Chakukaisu1 As String '//距離別_コード
        Public kyori1Chakukaisu2 As String '//距離別_コード
        Public kyori1Chakukaisu3 As String '//距離別_コード
        Public kyori1Chakukaisu4 As String '//距離別_コード
        Public kyori1Chakukaisu5 As String '//距離別_コード
        Public kyori1Chakukaisu6 As String '//距離別_コード
        Public kyori2Chakukaisu1 As String '//距離別_コード
        Public kyori2Chakukaisu2 As String '//距離別_コード
        Public kyori2Chakukaisu3 As String '//距離別_コード
        Public kyori2Chakukaisu4 As String '//距離別_コード
        Public kyori2Chakukaisu5 As String '//距離別_コード
        Public kyori2Chakukaisu6 As String '//距離別_コード
        Public kyori3Chakukaisu1 As String '//距離別_コード
        Public kyori3Chakukaisu2 As String '//距離別_コード
        Public kyori3Chakukaisu3 As String '//距離別_コード
        Public kyori3Chakukaisu4 As String '//距離別_コード
        Public kyori3Chakukaisu5 As String '//距離別_コード
        Public kyori3Chakukaisu6 As String '//距離別_コード
        Public kyori4Chakukaisu1 As String '//距離別_コード
        Public kyori4Chakukaisu2 As String '//距離別_コード
        Public kyori4Chakukaisu3 As String '//距離別_コード
        Public kyori4Chakukaisu4 As String '//距離別_コード
        Public kyori4Chakukaisu5 As String '//距離別_コード
        Public kyori4Chakukaisu6 As String '//距離別_コード
        Public kyori5Chakukaisu1 As String '//距離別_コード
        Public kyori5Chakukaisu2 As String '//距離別_コード
        Public kyori5Chakukaisu3 As String '//距離別_コード
        Public kyori5Chakukaisu4 As String '//距離別_コード
        Public kyori5Chakukaisu5 As String '//距離別_コード
        Public kyori5Chakukaisu6 As String '//距離別_コード
        ''' <summary>
        ''' kyori6 is the last group, and its sixth slot at 1046 ends the block at 1052, matching
        ''' the Sizeof note after End Structure.
        ''' </summary>
        Public kyori6Chakukaisu1 As String '//距離別_コード
        Public kyori6Chakukaisu2 As String '//距離別_コード
        Public kyori6Chakukaisu3 As String '//距離別_コード
        Public kyori6Chakukaisu4 As String '//距離別_コード
        Public kyori6Chakukaisu5 As String '//距離別_コード
        Public kyori6Chakukaisu6 As String '//距離別_コード

        '*************************************************************************
        '* データセット*
        '*************************************************************************
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer, ByRef parent As JVLink_Stluct.CHOKYO, ByVal index As Integer)
            ' Fills this instance from one block of bBuff whose first byte is at start. The method
            ' only reads: neither bBuff nor parent is changed. Every one of the 176 fields is
            ' assigned on each call, so reusing one instance for several blocks leaves no values
            ' over from the previous block. Because this is a Structure, calling SetData on an
            ' array element updates that element in place, while calling it on a copy, such as a
            ' For Each variable, changes only the copy.
            makeDate = parent.makeDate
            chokyosiCode = parent.chokyosiCode
            ' num depends on index alone, and nothing here ties index to start. The caller must
            ' pass a start and index that refer to the same block for the numbering to match the
            ' data.
            num = CStr(index + 1)
            ' All offsets are relative to start, and each is the previous offset plus the previous
            ' length; for example, honSyokinHeichi is at 4 + 10 = 14. Changing any length means
            ' recomputing every offset after it.
            setYear = JVLink_Stluct.MidB2S(bBuff, start + 0, 4) '//4
            honSyokinHeichi = JVLink_Stluct.MidB2S(bBuff, start + 4, 10) '//10
            honSyokinSyogai = JVLink_Stluct.MidB2S(bBuff, start + 14, 10) '//10
            fukaSyokinHeichi = JVLink_Stluct.MidB2S(bBuff, start + 24, 10) '//10
            fukaSyokinSyogai = JVLink_Stluct.MidB2S(bBuff, start + 34, 10) '//10
            ' Count slices start at 44 = 4 + 4 * 10, and from here on every slice is 6 bytes. Any
            ' offset in the rest of the method is therefore 44 plus a multiple of 6.
            heichiChakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 44, 6) '//6
            heichiChakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 50, 6) '//6
            heichiChakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 56, 6) '//6
            heichiChakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 62, 6) '//6
            heichiChakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 68, 6) '//6
            heichiChakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 74, 6) '//6
            ' 80 = 44 + 36, so the syogai group begins right where the six heichi slices end.
            syogaiChakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 80, 6) '//6
            syogaiChakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 86, 6) '//6
            syogaiChakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 92, 6) '//6
            syogaiChakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 98, 6) '//6
            syogaiChakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 104, 6) '//6
            syogaiChakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 110, 6) '//6
            ' 116 = 80 + 36 starts the jyo groups, and each group advances the base by 36, so
            ' group N begins at 116 + (N - 1) * 36.
            jyo1Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 116, 6) '//6
            jyo1Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 122, 6) '//6
            jyo1Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 128, 6) '//6
            jyo1Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 134, 6) '//6
            jyo1Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 140, 6) '//6
            jyo1Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 146, 6) '//6
            jyo2Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 152, 6) '//6
            jyo2Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 158, 6) '//6
            jyo2Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 164, 6) '//6
            jyo2Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 170, 6) '//6
            jyo2Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 176, 6) '//6
            jyo2Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 182, 6) '//6
            jyo3Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 188, 6) '//6
            jyo3Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 194, 6) '//6
            jyo3Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 200, 6) '//6
            jyo3Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 206, 6) '//6
            jyo3Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 212, 6) '//6
            jyo3Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 218, 6) '//6
            jyo4Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 224, 6) '//6
            jyo4Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 230, 6) '//6
            jyo4Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 236, 6) '//6
            jyo4Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 242, 6) '//6
            jyo4Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 248, 6) '//6
            jyo4Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 254, 6) '//6
            jyo5Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 260, 6) '//6
            jyo5Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 266, 6) '//6
            jyo5Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 272, 6) '//6
            jyo5Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 278, 6) '//6
            jyo5Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 284, 6) '//6
            jyo5Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 290, 6) '//6
            jyo6Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 296, 6) '//6
            jyo6Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 302, 6) '//6
            jyo6Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 308, 6) '//6
            jyo6Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 314, 6) '//6
            jyo6Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 320, 6) '//6
            jyo6Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 326, 6) '//6
            jyo7Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 332, 6) '//6
            jyo7Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 338, 6) '//6
            jyo7Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 344, 6) '//6
            jyo7Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 350, 6) '//6
            jyo7Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 356, 6) '//6
            jyo7Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 362, 6) '//6
            jyo8Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 368, 6) '//6
            jyo8Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 374, 6) '//6
            jyo8Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 380, 6) '//6
            jyo8Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 386, 6) '//6
            jyo8Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 392, 6) '//6
            jyo8Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 398, 6) '//6
            jyo9Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 404, 6) '//6
            jyo9Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 410, 6) '//6
            jyo9Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 416, 6) '//6
            jyo9Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 422, 6) '//6
            jyo9Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 428, 6) '//6
            jyo9Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 434, 6) '//6
            ' 440 = 116 + 9 * 36 confirms that group 10 keeps the same stride.
            jyo10Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 440, 6) '//6
            jyo10Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 446, 6) '//6
            jyo10Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 452, 6) '//6
            jyo10Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 458, 6) '//6
            jyo10Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 464, 6) '//6
            jyo10Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 470, 6) '//6
            jyo11Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 476, 6) '//6
            jyo11Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 482, 6) '//6
            jyo11Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 488, 6) '//6
            jyo11Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 494, 6) '//6
            jyo11Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 500, 6) '//6
            jyo11Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 506, 6) '//6
            jyo12Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 512, 6) '//6
            jyo12Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 518, 6) '//6
            jyo12Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 524, 6) '//6
            jyo12Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 530, 6) '//6
            jyo12Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 536, 6) '//6
            jyo12Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 542, 6) '//6
            jyo13Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 548, 6) '//6
            jyo13Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 554, 6) '//6
            jyo13Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 560, 6) '//6
            jyo13Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 566, 6) '//6
            jyo13Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 572, 6) '//6
            jyo13Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 578, 6) '//6
            jyo14Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 584, 6) '//6
            jyo14Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 590, 6) '//6
            jyo14Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 596, 6) '//6
            jyo14Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 602, 6) '//6
            jyo14Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 608, 6) '//6
            jyo14Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 614, 6) '//6
            ' Group 15 begins at 116 + 14 * 36 = 620, and its sixth slot is at 620 + 30 = 650.
            jyo15Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 620, 6) '//6
            jyo15Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 626, 6) '//6
            jyo15Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 632, 6) '//6
            jyo15Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 638, 6) '//6
            jyo15Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 644, 6) '//6
            jyo15Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 650, 6) '//6
            jyo16Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 656, 6) '//6
            jyo16Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 662, 6) '//6
            jyo16Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 668, 6) '//6
            jyo16Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 674, 6) '//6
            jyo16Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 680, 6) '//6
            jyo16Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 686, 6) '//6
            jyo17Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 692, 6) '//6
            jyo17Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 698, 6) '//6
            jyo17Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 704, 6) '//6
            jyo17Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 710, 6) '//6
            jyo17Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 716, 6) '//6
            jyo17Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 722, 6) '//6
            jyo18Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 728, 6) '//6
            jyo18Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 734, 6) '//6
            jyo18Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 740, 6) '//6
            jyo18Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 746, 6) '//6
            jyo18Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 752, 6) '//6
            jyo18Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 758, 6) '//6
            jyo19Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 764, 6) '//6
            jyo19Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 770, 6) '//6
            jyo19Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 776, 6) '//6
            jyo19Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 782, 6) '//6
            jyo19Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 788, 6) '//6
            jyo19Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 794, 6) '//6
            ' 800 = 116 + 19 * 36 begins the last jyo group, whose sixth slice ends at 836.
            jyo20Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 800, 6) '//6
            jyo20Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 806, 6) '//6
            jyo20Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 812, 6) '//6
            jyo20Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 818, 6) '//6
            jyo20Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 824, 6) '//6
            jyo20Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 830, 6) '//6
            ' The kyori groups continue directly at 836 with the same 36-byte stride, so kyori2
            ' starts at 872 and kyori6 at 1016.
            kyori1Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 836, 6) '//6
            kyori1Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 842, 6) '//6
            kyori1Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 848, 6) '//6
            kyori1Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 854, 6) '//6
            kyori1Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 860, 6) '//6
            kyori1Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 866, 6) '//6
            kyori2Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 872, 6) '//6
            kyori2Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 878, 6) '//6
            kyori2Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 884, 6) '//6
            kyori2Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 890, 6) '//6
            kyori2Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 896, 6) '//6
            kyori2Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 902, 6) '//6
            kyori3Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 908, 6) '//6
            kyori3Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 914, 6) '//6
            kyori3Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 920, 6) '//6
            kyori3Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 926, 6) '//6
            kyori3Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 932, 6) '//6
            kyori3Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 938, 6) '//6
            kyori4Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 944, 6) '//6
            kyori4Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 950, 6) '//6
            kyori4Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 956, 6) '//6
            kyori4Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 962, 6) '//6
            kyori4Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 968, 6) '//6
            kyori4Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 974, 6) '//6
            kyori5Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 980, 6) '//6
            kyori5Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 986, 6) '//6
            kyori5Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 992, 6) '//6
            kyori5Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 998, 6) '//6
            kyori5Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 1004, 6) '//6
            kyori5Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 1010, 6) '//6
            ' 1016 = 836 + 5 * 36 opens the final group, whose six slices fill the last 36 bytes
            ' of the block.
            kyori6Chakukaisu1 = JVLink_Stluct.MidB2S(bBuff, start + 1016, 6) '//6
            kyori6Chakukaisu2 = JVLink_Stluct.MidB2S(bBuff, start + 1022, 6) '//6
            kyori6Chakukaisu3 = JVLink_Stluct.MidB2S(bBuff, start + 1028, 6) '//6
            kyori6Chakukaisu4 = JVLink_Stluct.MidB2S(bBuff, start + 1034, 6) '//6
            kyori6Chakukaisu5 = JVLink_Stluct.MidB2S(bBuff, start + 1040, 6) '//6
            ' The last slice covers start + 1046 up to start + 1052, so one block uses exactly
            ' 1052 bytes. This method makes no length check on bBuff, so a buffer shorter than
            ' start + 1052 is handled however MidB2S handles it.
            kyori6Chakukaisu6 = JVLink_Stluct.MidB2S(bBuff, start + 1046, 6) '//6
        End Sub
    End Structure '//Sizeof = 1052

    Partial Public Structure SEISAN
        ''' <summary>
        ''' Unlike CHOKYO_SEISEKI, SEISAN declares no SetData, so nothing in it fixes byte offsets
        ''' or lengths for its fields. All of them are plain public String slots with no parsing or
        ''' validation attached.
        ''' </summary>
        Public recordSpec As String
        Public dataKubun As String
        Public makeDate As String
        ''' <summary>
        ''' The code, the four name fields and address are kept as separate strings, and nothing
        ''' here joins, trims or checks them.
        ''' </summary>
        Public breederCode As String
        Public breederName_Co As String
        Public breederName As String
        Public breederNameKana As String
        Public breederNameEng As String
        Public address As String
        ''' <summary>
        ''' The h_ fields form one summary group: a set-year value, two prize values and six
        ''' ChakuKaisu slots numbered 1 to 6. This is the same six-slot shape used by each count
        ''' group in CHOKYO_SEISEKI.
        ''' </summary>
        Public h_SetYear As String
        Public h_HonSyokinTotal As String
        Public h_FukaSyokin As String
        Public h_ChakuKaisu1 As String
        Public h_ChakuKaisu2 As String
        Public h_ChakuKaisu3 As String
        Public h_ChakuKaisu4 As String
        Public h_ChakuKaisu5 As String
        Public h_ChakuKaisu6 As String
        ''' <summary>
        ''' The r_ fields repeat the h_ group member for member, nine fields each. Keep the two
        ''' groups parallel when adding or removing a member from either one.
        ''' </summary>
        Public r_SetYear As String
        Public r_HonSyokinTotal As String
        Public r_FukaSyokin As String
        Public r_ChakuKaisu1 As String
        Public r_ChakuKaisu2 As String
        Public r_ChakuKaisu3 As String
        Public r_ChakuKaisu4 As String
        Public r_ChakuKaisu5 As String
        Public r_ChakuKaisu6 As String

    End Structure

End Module
