' Slices one fixed-width race record out of a byte buffer into string fields, and declares a
' second, related set of record fields. HARAI's SetData calls MidB2S once per field, passing the
' caller's start plus a fixed offset and a byte width. Because of this, a record can sit at any
' position inside a larger buffer. The fields come in a fixed order: header, three nine-entry flag
' sets, refund markers, then 39 payout triples across nine bet groups. Every value stays as text,
' and no field is converted or checked. HYOSU repeats the header and refund field names and adds
' sale flags and fourteen numbered totals.
Partial Module JVLink_Stluct


#Region "払戻"
    ''' <summary>
    ''' HARAI is a Structure, so assigning it, or reading it through a collection indexer, gives a
    ''' copy. SetData must run on the variable that is kept; on a temporary copy the parsed fields
    ''' are lost.
    ''' </summary>
    Public Structure HARAI
        ''' <summary>
        ''' The eleven header fields take the first 31 bytes (2+1+8+4+4+2+2+2+2+2+2 = 31), which is
        ''' why the first flag begins at offset 31.
        ''' </summary>
        Public recordSpec As String '  レコード種別
        Public dataKubun As String '  データ区分
        Public makeDate As String '  データ作成年月日
        Public year As String '  開催年
        Public monthDay As String '  開催月日
        Public jyoCD As String '  競馬場コード
        Public kaiji As String '  開催回（第N回)
        Public nichiji As String '  開催日目（N日目）
        Public raceNum As String '  競走番号
        Public torokuTosu As String '  登録頭数
        Public syussoTosu As String '  出走頭数
        ''' <summary>
        ''' There are nine one-byte flags each for 不成立, 特払 and 返還, laid back to back at offsets
        ''' 31-39, 40-48 and 49-57. Nine is also the number of payout groups declared below.
        ''' </summary>
        Public fuseirituFlag1 As String '  不成立フラグ
        Public fuseirituFlag2 As String '  不成立フラグ
        Public fuseirituFlag3 As String '  不成立フラグ
        Public fuseirituFlag4 As String '  不成立フラグ
        Public fuseirituFlag5 As String '  不成立フラグ
        Public fuseirituFlag6 As String '  不成立フラグ
        Public fuseirituFlag7 As String '  不成立フラグ
        Public fuseirituFlag8 As String '  不成立フラグ
        Public fuseirituFlag9 As String '  不成立フラグ
        ''' <summary>
        ''' These sit at offsets 40-48: tokubaraiFlagN is read at start+39+N, so tokubaraiFlag9
        ''' lands at 48.
        ''' </summary>
        Public tokubaraiFlag1 As String '  特払フラグ
        Public tokubaraiFlag2 As String '  特払フラグ
        Public tokubaraiFlag3 As String '  特払フラグ
        Public tokubaraiFlag4 As String '  特払フラグ
        Public tokubaraiFlag5 As String '  特払フラグ
        Public tokubaraiFlag6 As String '  特払フラグ
        Public tokubaraiFlag7 As String '  特払フラグ
        Public tokubaraiFlag8 As String '  特払フラグ
        Public tokubaraiFlag9 As String '  特払フラグ
        ''' <summary>
        ''' These sit at offsets 49-57 and start right after tokubaraiFlag9, so widening any earlier
        ''' flag would move all of them.
        ''' </summary>
        Public henkanFlag1 As String '  返還フラグ
        Public henkanFlag2 As String '  返還フラグ
        Public henkanFlag3 As String '  返還フラグ
        Public henkanFlag4 As String '  返還フラグ
        Public henkanFlag5 As String '  返還フラグ
        Public henkanFlag6 As String '  返還フラグ
        Public henkanFlag7 As String '  返還フラグ
        Public henkanFlag8 As String '  返還フラグ
        Public henkanFlag9 As String '  返還フラグ
        ''' <summary>
        ''' Twenty-eight one-byte entries at offsets 58-85. henkanUmaN is at start+57+N, so
        ''' henkanUma28 is at 85 and the frame entries begin at 86.
        ''' </summary>
        Public henkanUma1 As String '  返還馬番情報
        Public henkanUma2 As String '  返還馬番情報
        Public henkanUma3 As String '  返還馬番情報
        Public henkanUma4 As String '  返還馬番情報
        Public henkanUma5 As String '  返還馬番情報
        Public henkanUma6 As String '  返還馬番情報
        Public henkanUma7 As String '  返還馬番情報
        Public henkanUma8 As String '  返還馬番情報
        Public henkanUma9 As String '  返還馬番情報
        Public henkanUma10 As String '  返還馬番情報
        Public henkanUma11 As String '  返還馬番情報
        Public henkanUma12 As String '  返還馬番情報
        Public henkanUma13 As String '  返還馬番情報
        Public henkanUma14 As String '  返還馬番情報
        Public henkanUma15 As String '  返還馬番情報
        Public henkanUma16 As String '  返還馬番情報
        Public henkanUma17 As String '  返還馬番情報
        Public henkanUma18 As String '  返還馬番情報
        Public henkanUma19 As String '  返還馬番情報
        Public henkanUma20 As String '  返還馬番情報
        Public henkanUma21 As String '  返還馬番情報
        Public henkanUma22 As String '  返還馬番情報
        Public henkanUma23 As String '  返還馬番情報
        Public henkanUma24 As String '  返還馬番情報
        Public henkanUma25 As String '  返還馬番情報
        Public henkanUma26 As String '  返還馬番情報
        Public henkanUma27 As String '  返還馬番情報
        Public henkanUma28 As String '  返還馬番情報
        ''' <summary>
        ''' Eight one-byte entries at 86-93 (henkanWakuN at start+85+N), followed by eight 同枠
        ''' entries at 94-101. The whole refund block spans 58-101, which is 44 bytes.
        ''' </summary>
        Public henkanWaku1 As String '  返還枠番情報
        Public henkanWaku2 As String '  返還枠番情報
        Public henkanWaku3 As String '  返還枠番情報
        Public henkanWaku4 As String '  返還枠番情報
        Public henkanWaku5 As String '  返還枠番情報
        Public henkanWaku6 As String '  返還枠番情報
        Public henkanWaku7 As String '  返還枠番情報
        Public henkanWaku8 As String '  返還枠番情報
        ''' <summary>
        ''' henkanDoWaku8 at offset 101 ends the 102-byte prefix that comes before the first payout
        ''' triple.
        ''' </summary>
        Public henkanDoWaku1 As String '  返還同枠情報
        Public henkanDoWaku2 As String '  返還同枠情報
        Public henkanDoWaku3 As String '  返還同枠情報
        Public henkanDoWaku4 As String '  返還同枠情報
        Public henkanDoWaku5 As String '  返還同枠情報
        Public henkanDoWaku6 As String '  返還同枠情報
        Public henkanDoWaku7 As String '  返還同枠情報
        Public henkanDoWaku8 As String '  返還同枠情報
        ''' <summary>
        ''' Each payout triple holds a horse or combination, an amount and a popularity. A 単勝 triple
        ''' is 2+9+2 = 13 bytes, so three of them fill offsets 102-140.
        ''' </summary>
        Public payTansyoUmaban1 As String '  単勝馬番
        Public payTansyoPay1 As String '  単勝払戻金
        Public payTansyoNinki1 As String '  単勝人気順
        Public payTansyoUmaban2 As String '  単勝馬番
        Public payTansyoPay2 As String '  単勝払戻金
        Public payTansyoNinki2 As String '  単勝人気順
        Public payTansyoUmaban3 As String '  単勝馬番
        Public payTansyoPay3 As String '  単勝払戻金
        Public payTansyoNinki3 As String '  単勝人気順
        ''' <summary>
        ''' Five 複勝 triples have the same 13-byte shape as 単勝 and occupy 141-205 (5 × 13 = 65
        ''' bytes).
        ''' </summary>
        Public payFukusyoUmaban1 As String '  複勝馬番
        Public payFukusyoPay1 As String '  複勝払戻金
        Public payFukusyoNinki1 As String '  複勝人気順
        Public payFukusyoUmaban2 As String '  複勝馬番
        Public payFukusyoPay2 As String '  複勝払戻金
        Public payFukusyoNinki2 As String '  複勝人気順
        Public payFukusyoUmaban3 As String '  複勝馬番
        Public payFukusyoPay3 As String '  複勝払戻金
        Public payFukusyoNinki3 As String '  複勝人気順
        Public payFukusyoUmaban4 As String '  複勝馬番
        Public payFukusyoPay4 As String '  複勝払戻金
        Public payFukusyoNinki4 As String '  複勝人気順
        Public payFukusyoUmaban5 As String '  複勝馬番
        Public payFukusyoPay5 As String '  複勝払戻金
        Public payFukusyoNinki5 As String '  複勝人気順
        ''' <summary>
        ''' 枠連 combinations are 2 bytes, the same width as a single horse number, so these triples
        ''' are again 13 bytes; three of them cover 206-244.
        ''' </summary>
        Public payWakurenKumi1 As String '  枠連組番
        Public payWakurenPay1 As String '  枠連払戻金
        Public payWakurenNinki1 As String '  枠連人気順
        Public payWakurenKumi2 As String '  枠連組番
        Public payWakurenPay2 As String '  枠連払戻金
        Public payWakurenNinki2 As String '  枠連人気順
        Public payWakurenKumi3 As String '  枠連組番
        Public payWakurenPay3 As String '  枠連払戻金
        Public payWakurenNinki3 As String '  枠連人気順
        ''' <summary>
        ''' From 馬連 onward the combination widens to 4 bytes and popularity to 3, so each triple is
        ''' 4+9+3 = 16 bytes; three of them run 245-292.
        ''' </summary>
        Public payUmarenKumi1 As String '  馬連組番
        Public payUmarenPay1 As String '  馬連払戻金
        Public payUmarenNinki1 As String '  馬連人気順
        Public payUmarenKumi2 As String '  馬連組番
        Public payUmarenPay2 As String '  馬連払戻金
        Public payUmarenNinki2 As String '  馬連人気順
        Public payUmarenKumi3 As String '  馬連組番
        Public payUmarenPay3 As String '  馬連払戻金
        Public payUmarenNinki3 As String '  馬連人気順
        ''' <summary>
        ''' Seven 16-byte ワイド triples (7 × 16 = 112 bytes) occupy 293-404; seven is the largest
        ''' entry count of any group.
        ''' </summary>
        Public payWideKumi1 As String '  ワイド組番
        Public payWidePay1 As String '  ワイド払戻金
        Public payWideNinki1 As String '  ワイド人気順
        Public payWideKumi2 As String '  ワイド組番
        Public payWidePay2 As String '  ワイド払戻金
        Public payWideNinki2 As String '  ワイド人気順
        Public payWideKumi3 As String '  ワイド組番
        Public payWidePay3 As String '  ワイド払戻金
        Public payWideNinki3 As String '  ワイド人気順
        Public payWideKumi4 As String '  ワイド組番
        Public payWidePay4 As String '  ワイド払戻金
        Public payWideNinki4 As String '  ワイド人気順
        Public payWideKumi5 As String '  ワイド組番
        Public payWidePay5 As String '  ワイド払戻金
        Public payWideNinki5 As String '  ワイド人気順
        Public payWideKumi6 As String '  ワイド組番
        Public payWidePay6 As String '  ワイド払戻金
        Public payWideNinki6 As String '  ワイド人気順
        Public payWideKumi7 As String '  ワイド組番
        Public payWidePay7 As String '  ワイド払戻金
        Public payWideNinki7 As String '  ワイド人気順
        ''' <summary>
        ''' The 【予約１】 triples use the same 4/9/3 layout as 馬連 and are sliced like every other group,
        ''' so bytes 405-452 are always copied into these fields.
        ''' </summary>
        Public payReserved1Kumi1 As String '  【予約１】組番
        Public payReserved1Pay1 As String '  【予約１】払戻金
        Public payReserved1Ninki1 As String '  【予約１】人気順
        Public payReserved1Kumi2 As String '  【予約１】組番
        Public payReserved1Pay2 As String '  【予約１】払戻金
        Public payReserved1Ninki2 As String '  【予約１】人気順
        Public payReserved1Kumi3 As String '  【予約１】組番
        Public payReserved1Pay3 As String '  【予約１】払戻金
        Public payReserved1Ninki3 As String '  【予約１】人気順
        ''' <summary>
        ''' Six 16-byte 馬単 triples cover 453-548.
        ''' </summary>
        Public payUmatanKumi1 As String '  馬単組番
        Public payUmatanPay1 As String '  馬単払戻金
        Public payUmatanNinki1 As String '  馬単人気順
        Public payUmatanKumi2 As String '  馬単組番
        Public payUmatanPay2 As String '  馬単払戻金
        Public payUmatanNinki2 As String '  馬単人気順
        Public payUmatanKumi3 As String '  馬単組番
        Public payUmatanPay3 As String '  馬単払戻金
        Public payUmatanNinki3 As String '  馬単人気順
        Public payUmatanKumi4 As String '  馬単組番
        Public payUmatanPay4 As String '  馬単払戻金
        Public payUmatanNinki4 As String '  馬単人気順
        Public payUmatanKumi5 As String '  馬単組番
        Public payUmatanPay5 As String '  馬単払戻金
        Public payUmatanNinki5 As String '  馬単人気順
        Public payUmatanKumi6 As String '  馬単組番
        Public payUmatanPay6 As String '  馬単払戻金
        Public payUmatanNinki6 As String '  馬単人気順
        ''' <summary>
        ''' Three-horse combinations take 6 bytes, so a 3連複 triple is 6+9+3 = 18 bytes; three of
        ''' them span 549-602.
        ''' </summary>
        Public paySanrenpukuKumi1 As String '  3連複組番
        Public paySanrenpukuPay1 As String '  3連複払戻金
        Public paySanrenpukuNinki1 As String '  3連複人気順
        Public paySanrenpukuKumi2 As String '  3連複組番
        Public paySanrenpukuPay2 As String '  3連複払戻金
        Public paySanrenpukuNinki2 As String '  3連複人気順
        Public paySanrenpukuKumi3 As String '  3連複組番
        Public paySanrenpukuPay3 As String '  3連複払戻金
        Public paySanrenpukuNinki3 As String '  3連複人気順
        ''' <summary>
        ''' 3連単 widens popularity to 4 bytes, giving 6+9+4 = 19-byte triples; six of them span
        ''' 603-716, the end of the record.
        ''' </summary>
        Public paySanrentanKumi1 As String '  3連単組番
        Public paySanrentanPay1 As String '  3連単払戻金
        Public paySanrentanNinki1 As String '  3連単人気順
        Public paySanrentanKumi2 As String '  3連単組番
        Public paySanrentanPay2 As String '  3連単払戻金
        Public paySanrentanNinki2 As String '  3連単人気順
        Public paySanrentanKumi3 As String '  3連単組番
        Public paySanrentanPay3 As String '  3連単払戻金
        Public paySanrentanNinki3 As String '  3連単人気順
        Public paySanrentanKumi4 As String '  3連単組番
        Public paySanrentanPay4 As String '  3連単払戻金
        Public paySanrentanNinki4 As String '  3連単人気順
        Public paySanrentanKumi5 As String '  3連単組番
        Public paySanrentanPay5 As String '  3連単払戻金
        Public paySanrentanNinki5 As String '  3連単人気順
        Public paySanrentanKumi6 As String '  3連単組番
        Public paySanrentanPay6 As String '  3連単払戻金
        Public paySanrentanNinki6 As String '  3連単人気順

        ''' <summary>
        ''' Assigns all 199 fields (82 header, flag and refund fields plus 39 triples of 3), so
        ''' reusing one value for a new record leaves nothing from the previous one. The buffer must
        ''' cover start through start+716, and what a shorter buffer does depends on MidB2S. bBuff
        ''' is only read and never reassigned.
        ''' </summary>
        Public Sub SetData(ByRef bBuff() As Byte, ByVal start As Integer)
            ' Each call passes start plus the field's offset, then its width. Every offset equals
            ' the previous offset plus the previous width (for example 0+2 = 2 for dataKubun, then
            ' 2+1 = 3 for makeDate), so the slices leave no gaps and never overlap.
            recordSpec = MidB2S(bBuff, start + 0, 2)
            dataKubun = MidB2S(bBuff, start + 2, 1)
            ' Offsets index the Byte array, and each one is the previous offset plus the previous
            ' width, so widths are byte counts: makeDate takes 3-10 and year starts at 11.
            makeDate = MidB2S(bBuff, start + 3, 8)
            ' year and monthDay are separate 4-byte slices at 11 and 15, so a full date has to be
            ' put together from both.
            year = MidB2S(bBuff, start + 11, 4)
            monthDay = MidB2S(bBuff, start + 15, 4)
            jyoCD = MidB2S(bBuff, start + 19, 2)
            kaiji = MidB2S(bBuff, start + 21, 2)
            nichiji = MidB2S(bBuff, start + 23, 2)
            raceNum = MidB2S(bBuff, start + 25, 2)
            torokuTosu = MidB2S(bBuff, start + 27, 2)
            syussoTosu = MidB2S(bBuff, start + 29, 2)
            ' From here through offset 101 every slice is one byte wide, and each line moves the
            ' offset forward by exactly one.
            fuseirituFlag1 = MidB2S(bBuff, start + 31, 1)
            fuseirituFlag2 = MidB2S(bBuff, start + 32, 1)
            fuseirituFlag3 = MidB2S(bBuff, start + 33, 1)
            fuseirituFlag4 = MidB2S(bBuff, start + 34, 1)
            fuseirituFlag5 = MidB2S(bBuff, start + 35, 1)
            fuseirituFlag6 = MidB2S(bBuff, start + 36, 1)
            fuseirituFlag7 = MidB2S(bBuff, start + 37, 1)
            fuseirituFlag8 = MidB2S(bBuff, start + 38, 1)
            fuseirituFlag9 = MidB2S(bBuff, start + 39, 1)
            ' tokubaraiFlag1 at 40 directly follows fuseirituFlag9 at 39.
            tokubaraiFlag1 = MidB2S(bBuff, start + 40, 1)
            tokubaraiFlag2 = MidB2S(bBuff, start + 41, 1)
            tokubaraiFlag3 = MidB2S(bBuff, start + 42, 1)
            tokubaraiFlag4 = MidB2S(bBuff, start + 43, 1)
            tokubaraiFlag5 = MidB2S(bBuff, start + 44, 1)
            tokubaraiFlag6 = MidB2S(bBuff, start + 45, 1)
            tokubaraiFlag7 = MidB2S(bBuff, start + 46, 1)
            tokubaraiFlag8 = MidB2S(bBuff, start + 47, 1)
            tokubaraiFlag9 = MidB2S(bBuff, start + 48, 1)
            ' henkanFlag1 at 49 directly follows tokubaraiFlag9 at 48.
            henkanFlag1 = MidB2S(bBuff, start + 49, 1)
            henkanFlag2 = MidB2S(bBuff, start + 50, 1)
            henkanFlag3 = MidB2S(bBuff, start + 51, 1)
            henkanFlag4 = MidB2S(bBuff, start + 52, 1)
            henkanFlag5 = MidB2S(bBuff, start + 53, 1)
            henkanFlag6 = MidB2S(bBuff, start + 54, 1)
            henkanFlag7 = MidB2S(bBuff, start + 55, 1)
            henkanFlag8 = MidB2S(bBuff, start + 56, 1)
            henkanFlag9 = MidB2S(bBuff, start + 57, 1)
            ' henkanUma1 through henkanUma28 read the consecutive bytes 58-85. Adding or removing
            ' one of them shifts every later offset in this method by the same amount.
            henkanUma1 = MidB2S(bBuff, start + 58, 1)
            henkanUma2 = MidB2S(bBuff, start + 59, 1)
            henkanUma3 = MidB2S(bBuff, start + 60, 1)
            henkanUma4 = MidB2S(bBuff, start + 61, 1)
            henkanUma5 = MidB2S(bBuff, start + 62, 1)
            henkanUma6 = MidB2S(bBuff, start + 63, 1)
            henkanUma7 = MidB2S(bBuff, start + 64, 1)
            henkanUma8 = MidB2S(bBuff, start + 65, 1)
            henkanUma9 = MidB2S(bBuff, start + 66, 1)
            henkanUma10 = MidB2S(bBuff, start + 67, 1)
            henkanUma11 = MidB2S(bBuff, start + 68, 1)
            henkanUma12 = MidB2S(bBuff, start + 69, 1)
            henkanUma13 = MidB2S(bBuff, start + 70, 1)
            henkanUma14 = MidB2S(bBuff, start + 71, 1)
            henkanUma15 = MidB2S(bBuff, start + 72, 1)
            henkanUma16 = MidB2S(bBuff, start + 73, 1)
            henkanUma17 = MidB2S(bBuff, start + 74, 1)
            henkanUma18 = MidB2S(bBuff, start + 75, 1)
            henkanUma19 = MidB2S(bBuff, start + 76, 1)
            henkanUma20 = MidB2S(bBuff, start + 77, 1)
            henkanUma21 = MidB2S(bBuff, start + 78, 1)
            henkanUma22 = MidB2S(bBuff, start + 79, 1)
            henkanUma23 = MidB2S(bBuff, start + 80, 1)
            henkanUma24 = MidB2S(bBuff, start + 81, 1)
            henkanUma25 = MidB2S(bBuff, start + 82, 1)
            henkanUma26 = MidB2S(bBuff, start + 83, 1)
            henkanUma27 = MidB2S(bBuff, start + 84, 1)
            henkanUma28 = MidB2S(bBuff, start + 85, 1)
            ' The frame refund bytes 86-93 start right after henkanUma28 at 85.
            henkanWaku1 = MidB2S(bBuff, start + 86, 1)
            henkanWaku2 = MidB2S(bBuff, start + 87, 1)
            henkanWaku3 = MidB2S(bBuff, start + 88, 1)
            henkanWaku4 = MidB2S(bBuff, start + 89, 1)
            henkanWaku5 = MidB2S(bBuff, start + 90, 1)
            henkanWaku6 = MidB2S(bBuff, start + 91, 1)
            henkanWaku7 = MidB2S(bBuff, start + 92, 1)
            henkanWaku8 = MidB2S(bBuff, start + 93, 1)
            ' The 同枠 bytes run 94-101; henkanDoWaku8 at 101 is the last one-byte slice.
            henkanDoWaku1 = MidB2S(bBuff, start + 94, 1)
            henkanDoWaku2 = MidB2S(bBuff, start + 95, 1)
            henkanDoWaku3 = MidB2S(bBuff, start + 96, 1)
            henkanDoWaku4 = MidB2S(bBuff, start + 97, 1)
            henkanDoWaku5 = MidB2S(bBuff, start + 98, 1)
            henkanDoWaku6 = MidB2S(bBuff, start + 99, 1)
            henkanDoWaku7 = MidB2S(bBuff, start + 100, 1)
            henkanDoWaku8 = MidB2S(bBuff, start + 101, 1)
            ' In the first payout triple, the number is at 102 (2 bytes), the amount at 104 (9
            ' bytes) and the popularity at 113 (2 bytes), so the next triple starts at 113+2 =
            ' 115.
            payTansyoUmaban1 = MidB2S(bBuff, start + 102, 2)
            ' Amounts are 9-byte strings, and this method converts none of them to a number; any
            ' arithmetic on payouts needs the caller to parse them first.
            payTansyoPay1 = MidB2S(bBuff, start + 104, 9)
            payTansyoNinki1 = MidB2S(bBuff, start + 113, 2)
            payTansyoUmaban2 = MidB2S(bBuff, start + 115, 2)
            payTansyoPay2 = MidB2S(bBuff, start + 117, 9)
            payTansyoNinki2 = MidB2S(bBuff, start + 126, 2)
            payTansyoUmaban3 = MidB2S(bBuff, start + 128, 2)
            payTansyoPay3 = MidB2S(bBuff, start + 130, 9)
            payTansyoNinki3 = MidB2S(bBuff, start + 139, 2)
            ' 複勝 begins at 141 = 102 + 3 × 13, immediately after the third 単勝 triple.
            payFukusyoUmaban1 = MidB2S(bBuff, start + 141, 2)
            payFukusyoPay1 = MidB2S(bBuff, start + 143, 9)
            payFukusyoNinki1 = MidB2S(bBuff, start + 152, 2)
            payFukusyoUmaban2 = MidB2S(bBuff, start + 154, 2)
            payFukusyoPay2 = MidB2S(bBuff, start + 156, 9)
            payFukusyoNinki2 = MidB2S(bBuff, start + 165, 2)
            payFukusyoUmaban3 = MidB2S(bBuff, start + 167, 2)
            payFukusyoPay3 = MidB2S(bBuff, start + 169, 9)
            payFukusyoNinki3 = MidB2S(bBuff, start + 178, 2)
            payFukusyoUmaban4 = MidB2S(bBuff, start + 180, 2)
            payFukusyoPay4 = MidB2S(bBuff, start + 182, 9)
            payFukusyoNinki4 = MidB2S(bBuff, start + 191, 2)
            payFukusyoUmaban5 = MidB2S(bBuff, start + 193, 2)
            payFukusyoPay5 = MidB2S(bBuff, start + 195, 9)
            payFukusyoNinki5 = MidB2S(bBuff, start + 204, 2)
            ' 枠連 begins at 206 = 141 + 5 × 13.
            payWakurenKumi1 = MidB2S(bBuff, start + 206, 2)
            payWakurenPay1 = MidB2S(bBuff, start + 208, 9)
            payWakurenNinki1 = MidB2S(bBuff, start + 217, 2)
            payWakurenKumi2 = MidB2S(bBuff, start + 219, 2)
            payWakurenPay2 = MidB2S(bBuff, start + 221, 9)
            payWakurenNinki2 = MidB2S(bBuff, start + 230, 2)
            payWakurenKumi3 = MidB2S(bBuff, start + 232, 2)
            payWakurenPay3 = MidB2S(bBuff, start + 234, 9)
            payWakurenNinki3 = MidB2S(bBuff, start + 243, 2)
            ' 馬連 begins at 245 = 206 + 3 × 13. With the wider 4-byte combination, its first triple
            ' ends at 245+4+9+3 = 261, where the second begins.
            payUmarenKumi1 = MidB2S(bBuff, start + 245, 4)
            payUmarenPay1 = MidB2S(bBuff, start + 249, 9)
            ' Popularity is read as 3 bytes from 馬連 onward, one more than in the three 13-byte
            ' groups above.
            payUmarenNinki1 = MidB2S(bBuff, start + 258, 3)
            payUmarenKumi2 = MidB2S(bBuff, start + 261, 4)
            payUmarenPay2 = MidB2S(bBuff, start + 265, 9)
            payUmarenNinki2 = MidB2S(bBuff, start + 274, 3)
            payUmarenKumi3 = MidB2S(bBuff, start + 277, 4)
            payUmarenPay3 = MidB2S(bBuff, start + 281, 9)
            payUmarenNinki3 = MidB2S(bBuff, start + 290, 3)
            ' ワイド begins at 293 = 245 + 3 × 16.
            payWideKumi1 = MidB2S(bBuff, start + 293, 4)
            payWidePay1 = MidB2S(bBuff, start + 297, 9)
            payWideNinki1 = MidB2S(bBuff, start + 306, 3)
            payWideKumi2 = MidB2S(bBuff, start + 309, 4)
            payWidePay2 = MidB2S(bBuff, start + 313, 9)
            payWideNinki2 = MidB2S(bBuff, start + 322, 3)
            payWideKumi3 = MidB2S(bBuff, start + 325, 4)
            payWidePay3 = MidB2S(bBuff, start + 329, 9)
            payWideNinki3 = MidB2S(bBuff, start + 338, 3)
            payWideKumi4 = MidB2S(bBuff, start + 341, 4)
            payWidePay4 = MidB2S(bBuff, start + 345, 9)
            payWideNinki4 = MidB2S(bBuff, start + 354, 3)
            payWideKumi5 = MidB2S(bBuff, start + 357, 4)
            payWidePay5 = MidB2S(bBuff, start + 361, 9)
            payWideNinki5 = MidB2S(bBuff, start + 370, 3)
            payWideKumi6 = MidB2S(bBuff, start + 373, 4)
            payWidePay6 = MidB2S(bBuff, start + 377, 9)
            payWideNinki6 = MidB2S(bBuff, start + 386, 3)
            payWideKumi7 = MidB2S(bBuff, start + 389, 4)
            payWidePay7 = MidB2S(bBuff, start + 393, 9)
            payWideNinki7 = MidB2S(bBuff, start + 402, 3)
            ' 【予約１】 begins at 405 = 293 + 7 × 16 and uses the same 4/9/3 widths as 馬連.
            payReserved1Kumi1 = MidB2S(bBuff, start + 405, 4)
            payReserved1Pay1 = MidB2S(bBuff, start + 409, 9)
            payReserved1Ninki1 = MidB2S(bBuff, start + 418, 3)
            payReserved1Kumi2 = MidB2S(bBuff, start + 421, 4)
            payReserved1Pay2 = MidB2S(bBuff, start + 425, 9)
            payReserved1Ninki2 = MidB2S(bBuff, start + 434, 3)
            payReserved1Kumi3 = MidB2S(bBuff, start + 437, 4)
            payReserved1Pay3 = MidB2S(bBuff, start + 441, 9)
            payReserved1Ninki3 = MidB2S(bBuff, start + 450, 3)
            ' 馬単 begins at 453 = 405 + 3 × 16.
            payUmatanKumi1 = MidB2S(bBuff, start + 453, 4)
            payUmatanPay1 = MidB2S(bBuff, start + 457, 9)
            payUmatanNinki1 = MidB2S(bBuff, start + 466, 3)
            payUmatanKumi2 = MidB2S(bBuff, start + 469, 4)
            payUmatanPay2 = MidB2S(bBuff, start + 473, 9)
            payUmatanNinki2 = MidB2S(bBuff, start + 482, 3)
            payUmatanKumi3 = MidB2S(bBuff, start + 485, 4)
            payUmatanPay3 = MidB2S(bBuff, start + 489, 9)
            payUmatanNinki3 = MidB2S(bBuff, start + 498, 3)
            payUmatanKumi4 = MidB2S(bBuff, start + 501, 4)
            payUmatanPay4 = MidB2S(bBuff, start + 505, 9)
            payUmatanNinki4 = MidB2S(bBuff, start + 514, 3)
            payUmatanKumi5 = MidB2S(bBuff, start + 517, 4)
            payUmatanPay5 = MidB2S(bBuff, start + 521, 9)
            payUmatanNinki5 = MidB2S(bBuff, start + 530, 3)
            payUmatanKumi6 = MidB2S(bBuff, start + 533, 4)
            payUmatanPay6 = MidB2S(bBuff, start + 537, 9)
            payUmatanNinki6 = MidB2S(bBuff, start + 546, 3)
            ' 3連複 begins at 549 = 453 + 6 × 16 and switches to 6-byte combinations.
            paySanrenpukuKumi1 = MidB2S(bBuff, start + 549, 6)
            paySanrenpukuPay1 = MidB2S(bBuff, start + 555, 9)
            paySanrenpukuNinki1 = MidB2S(bBuff, start + 564, 3)
            paySanrenpukuKumi2 = MidB2S(bBuff, start + 567, 6)
            paySanrenpukuPay2 = MidB2S(bBuff, start + 573, 9)
            paySanrenpukuNinki2 = MidB2S(bBuff, start + 582, 3)
            paySanrenpukuKumi3 = MidB2S(bBuff, start + 585, 6)
            paySanrenpukuPay3 = MidB2S(bBuff, start + 591, 9)
            paySanrenpukuNinki3 = MidB2S(bBuff, start + 600, 3)
            ' 3連単 begins at 603 = 549 + 3 × 18.
            paySanrentanKumi1 = MidB2S(bBuff, start + 603, 6)
            paySanrentanPay1 = MidB2S(bBuff, start + 609, 9)
            ' Only in 3連単 is popularity 4 bytes, so each triple here is 19 bytes: 603+6+9+4 = 622,
            ' where the next combination starts.
            paySanrentanNinki1 = MidB2S(bBuff, start + 618, 4)
            paySanrentanKumi2 = MidB2S(bBuff, start + 622, 6)
            paySanrentanPay2 = MidB2S(bBuff, start + 628, 9)
            paySanrentanNinki2 = MidB2S(bBuff, start + 637, 4)
            paySanrentanKumi3 = MidB2S(bBuff, start + 641, 6)
            paySanrentanPay3 = MidB2S(bBuff, start + 647, 9)
            paySanrentanNinki3 = MidB2S(bBuff, start + 656, 4)
            paySanrentanKumi4 = MidB2S(bBuff, start + 660, 6)
            paySanrentanPay4 = MidB2S(bBuff, start + 666, 9)
            paySanrentanNinki4 = MidB2S(bBuff, start + 675, 4)
            paySanrentanKumi5 = MidB2S(bBuff, start + 679, 6)
            paySanrentanPay5 = MidB2S(bBuff, start + 685, 9)
            paySanrentanNinki5 = MidB2S(bBuff, start + 694, 4)
            paySanrentanKumi6 = MidB2S(bBuff, start + 698, 6)
            paySanrentanPay6 = MidB2S(bBuff, start + 704, 9)
            ' This is the final slice: offset 713 plus width 4 is 717, so the record reaches
            ' start+716 and is 717 bytes long.
            paySanrentanNinki6 = MidB2S(bBuff, start + 713, 4)
        End Sub
    End Structure
#End Region


#Region "票数情報"
    Partial Public Structure HYOSU
        ''' <summary>
        ''' The same eleven header names appear in the same order as in HARAI, so a race's
        ''' identifying fields can be matched between the two types by name.
        ''' </summary>
        Public recordSpec As String '  レコード種別 
        Public dataKubun As String '  データ区分 
        Public makeDate As String '  データ作成年月日 
        Public year As String '  開催年 
        Public monthDay As String '  開催月日 
        Public jyoCD As String '  競馬場コード 
        Public kaiji As String '  開催回（第N回) 
        Public nichiji As String '  開催日目（N日目） 
        Public raceNum As String '  競走番号 
        Public torokuTosu As String '  登録頭数 
        Public syussoTosu As String '  出走頭数 
        ''' <summary>
        ''' There are seven sale flags, against nine per-kind flags in HARAI and fourteen totals
        ''' below; the counts do not pair up one-to-one.
        ''' </summary>
        Public hatubaiFlag1 As String '  発売フラグ 
        Public hatubaiFlag2 As String '  発売フラグ 
        Public hatubaiFlag3 As String '  発売フラグ 
        Public hatubaiFlag4 As String '  発売フラグ 
        Public hatubaiFlag5 As String '  発売フラグ 
        Public hatubaiFlag6 As String '  発売フラグ 
        Public hatubaiFlag7 As String '  発売フラグ 
        ''' <summary>
        ''' This is a single string value, not one of a numbered set like the fields around it.
        ''' </summary>
        Public fukuChakuBaraiKey As String '  複勝着払キー 
        ''' <summary>
        ''' The refund horse, frame and 同枠 fields reuse HARAI's names and counts (28, 8 and 8), so
        ''' code that reads one set can use the same field names on the other.
        ''' </summary>
        Public henkanUma1 As String '  返還馬番情報 
        Public henkanUma2 As String '  返還馬番情報 
        Public henkanUma3 As String '  返還馬番情報 
        Public henkanUma4 As String '  返還馬番情報 
        Public henkanUma5 As String '  返還馬番情報 
        Public henkanUma6 As String '  返還馬番情報 
        Public henkanUma7 As String '  返還馬番情報 
        Public henkanUma8 As String '  返還馬番情報 
        Public henkanUma9 As String '  返還馬番情報 
        Public henkanUma10 As String '  返還馬番情報 
        Public henkanUma11 As String '  返還馬番情報 
        Public henkanUma12 As String '  返還馬番情報 
        Public henkanUma13 As String '  返還馬番情報 
        Public henkanUma14 As String '  返還馬番情報 
        Public henkanUma15 As String '  返還馬番情報 
        Public henkanUma16 As String '  返還馬番情報 
        Public henkanUma17 As String '  返還馬番情報 
        Public henkanUma18 As String '  返還馬番情報 
        Public henkanUma19 As String '  返還馬番情報 
        Public henkanUma20 As String '  返還馬番情報 
        Public henkanUma21 As String '  返還馬番情報 
        Public henkanUma22 As String '  返還馬番情報 
        Public henkanUma23 As String '  返還馬番情報 
        Public henkanUma24 As String '  返還馬番情報 
        Public henkanUma25 As String '  返還馬番情報 
        Public henkanUma26 As String '  返還馬番情報 
        Public henkanUma27 As String '  返還馬番情報 
        Public henkanUma28 As String '  返還馬番情報 
        ''' <summary>
        ''' Eight frame refund entries, the same count as henkanWaku in HARAI.
        ''' </summary>
        Public henkanWaku1 As String '  返還枠番情報 
        Public henkanWaku2 As String '  返還枠番情報 
        Public henkanWaku3 As String '  返還枠番情報 
        Public henkanWaku4 As String '  返還枠番情報 
        Public henkanWaku5 As String '  返還枠番情報 
        Public henkanWaku6 As String '  返還枠番情報 
        Public henkanWaku7 As String '  返還枠番情報 
        Public henkanWaku8 As String '  返還枠番情報 
        ''' <summary>
        ''' Eight 同枠 refund entries, again matching HARAI's count.
        ''' </summary>
        Public henkanDoWaku1 As String '  返還同枠情報 
        Public henkanDoWaku2 As String '  返還同枠情報 
        Public henkanDoWaku3 As String '  返還同枠情報 
        Public henkanDoWaku4 As String '  返還同枠情報 
        Public henkanDoWaku5 As String '  返還同枠情報 
        Public henkanDoWaku6 As String '  返還同枠情報 
        Public henkanDoWaku7 As String '  返還同枠情報 
        Public henkanDoWaku8 As String '  返還同枠情報 
        ''' <summary>
        ''' hyoTotal1 is the overall total. hyoTotal2 to hyoTotal10 follow the same order as HARAI's
        ''' nine payout groups, so the k-th HARAI group matches hyoTotal(k+1): for example, 馬単 is
        ''' seventh there and hyoTotal8 here.
        ''' </summary>
        Public hyoTotal1 As String '  票数１ 総数 
        Public hyoTotal2 As String '  票数２ 単勝票数合計 
        Public hyoTotal3 As String '  票数３ 複勝票数合計 
        Public hyoTotal4 As String '  票数４ 枠連票数合計 
        Public hyoTotal5 As String '  票数５ 馬連票数合計 
        Public hyoTotal6 As String '  票数６ ワイド票数合計 
        Public hyoTotal7 As String '  票数７ 【予約１】票数 
        Public hyoTotal8 As String '  票数８ 馬単票数合計 
        Public hyoTotal9 As String '  票数９ ３連複票数合計 
        Public hyoTotal10 As String '  票数１０ ３連単票数合計
        ''' <summary>
        ''' hyoTotal11 to hyoTotal14 label groups with no payout triples in HARAI, so these four
        ''' have no counterpart there.
        ''' </summary>
        Public hyoTotal11 As String '  票数１１ 【予約２】票数
        Public hyoTotal12 As String '  票数１２ 【予約３】票数
        Public hyoTotal13 As String '  票数１３ ４連単票数合計
        Public hyoTotal14 As String '  票数１４ ５重勝票数合計
    End Structure
#End Region


End Module
