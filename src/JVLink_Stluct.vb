' Parses fixed-layout byte records into structures, one structure per record kind. Each
' structure's SetData fills parentInfo from offset 0 of bBuff. Kinds with repeated entries then
' read child slots at StartByte + index × ByteSize, keep those whose key field is non-empty, and
' store them as typed arrays. For pair and triple layouts the slot index walks a fixed grid of
' numbers 1 to 18, so every offset matches its grid position whatever the registered count.
' SetKubun fills kubunInfo independently of SetData. MidB2S decodes a Shift_JIS byte range in the
' configured encoding, sharing its scratch state in module fields across every call.
Partial Module JVLink_Stluct
    ''' <summary>
    ''' Scratch buffer for MidB2S's re-encoded bytes; each call that converts replaces it.
    ''' </summary>
    Private byteData As Byte()
    ''' <summary>
    ''' Scratch result of MidB2S; each call overwrites it, so read the returned value rather than
    ''' this field.
    ''' </summary>
    Private workStr As String

    ''' <summary>
    ''' Decodes bLen bytes starting at index bSt of a Shift_JIS (code page 932) buffer and trims
    ''' leading and trailing white space. A range running past the end of myByte makes the Encoding
    ''' calls throw ArgumentOutOfRangeException. An all-blank field comes back as "", which the
    ''' SetData loops below test for.
    ''' </summary>
    Function MidB2S(ByRef myByte() As Byte, ByVal bSt As Long, ByVal bLen As Long) As String

        ' SJIS setting: decode the slice directly with code page 932, with no intermediate
        ' conversion.
        If clsSettingManage.setting.encode = ENCODE.SJIS Then
            workStr = System.Text.Encoding.GetEncoding(932).GetString(myByte, bSt, bLen).Trim
        ElseIf clsSettingManage.setting.encode = ENCODE.UTF8 Then
            ' UTF8 setting: convert the slice to UTF-8 bytes first, then decode those. The
            ' characters match the direct decode wherever both encodings can represent them.
            byteData = System.Text.Encoding.Convert( _
                    System.Text.Encoding.GetEncoding(932), System.Text.Encoding.UTF8, _
                    myByte, bSt, bLen)
            workStr = System.Text.Encoding.UTF8.GetString(byteData).Trim
        Else
            ' Any other setting goes through EUC-JP (code page 51932), converting and then
            ' decoding in that code page.
            byteData = System.Text.Encoding.Convert( _
                    System.Text.Encoding.GetEncoding(932), System.Text.Encoding.GetEncoding(51932), _
                    myByte, bSt, bLen)
            workStr = System.Text.Encoding.GetEncoding(51932).GetString(byteData).Trim
        End If

        Return workStr
    End Function

    ''' <summary>
    ''' Multiplies the r descending integers from n down to n − r + 1. Permutation(18, 2) = 18 × 17
    ''' = 306, and r = 0 gives 1 because the loop never runs. The result is Integer, so products
    ''' past Integer.MaxValue raise OverflowException.
    ''' </summary>
    Private Function Permutation(ByVal n As Long, ByVal r As Long) As Integer 'nからr個取る順列を求める
        Dim lngResult As Integer = 1
        For i As Integer = n To n - r + 1 Step -1
            lngResult *= i
        Next
        Return lngResult
    End Function

    ''' <summary>
    ''' Divides Permutation(n, r) by Factorial(r). For example, Combination(18, 2) = 306 / 2 = 153,
    ''' which is the pair-slot count of the layouts below, and Combination(18, 3) = 4896 / 6 = 816.
    ''' "/" yields a Double, which CInt rounds back to Integer.
    ''' </summary>
    Private Function Combination(ByVal n As Long, ByVal r As Long) As Integer 'nからr個取る組合せを求める
        Return CInt(Permutation(n, r) / Factorial(r))
    End Function

    ''' <summary>
    ''' Recursion stops only at n = 1, so callers must pass n ≥ 1. For example, Factorial(3) = 3 × 2
    ''' × 1 = 6.
    ''' </summary>
    Private Function Factorial(ByVal n As Long) As Integer 'nの階乗を求める
        If n = 1 Then
            Return 1
        Else
            Return n * Factorial(n - 1)
        End If
    End Function

#Region "JV_TK 特別登録情報"
    ''' <summary>
    ''' Holds one special-registration record: a TOKU_RACE header followed by per-horse TOKU
    ''' entries.
    ''' </summary>
    Structure JV_TK
        Const InfoCnt As Integer = 299
        ''' <summary>
        ''' Offset of the first TOKU slot. Slot i begins at 655 + i × 70, so slot 2 begins at 795.
        ''' </summary>
        Const StartByte As Integer = 655
        Const ByteSize As Integer = 70

        Dim parentInfo As TOKU_RACE
        Dim childInfo() As TOKU

        ''' <summary>
        ''' Parses the header first, because the slot loop depends on its torokuTosu count. The loop
        ''' only reads slots below that count.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim seCnt As Double
            Dim arr As New ArrayList
            Dim rec As TOKU

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（TOKU) のセット
            seCnt = CDbl(parentInfo.torokuTosu)
            For i = 0 To seCnt - 1 Step 1
                rec = New TOKU
                ' The parsed header is passed along with each slot, so each TOKU can draw on the
                ' race-level values.
                rec.SetData(bBuff, (StartByte + i * ByteSize), parentInfo)
                ' Slots whose kettoNum is empty are dropped, so childInfo's length equals the
                ' number of kept entries, not torokuTosu.
                If rec.kettoNum.Equals("") = False Then
                    arr.Add(rec)
                End If
            Next i

            '子構造体を配列に退避
            childInfo = CType(arr.ToArray(GetType(TOKU)), TOKU())
        End Sub
    End Structure
#End Region

#Region "JV_RA レース詳細"
    ''' <summary>
    ''' Single-part records such as this one only parse the header at offset 0 and have no child
    ''' array.
    ''' </summary>
    Structure JV_RA
        Dim parentInfo As RACE

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_SE 馬毎レース情報"
    Structure JV_SE
        Dim parentInfo As UMA_RACE

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)
        End Sub

    End Structure
#End Region

#Region "JV_HR 払戻"
    Structure JV_HR
        Dim parentInfo As HARAI

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_H1 票数1"
    ''' <summary>
    ''' Holds vote counts for several bet types. Each section has its own slot table at StartByte n
    ''' with record size ByteSize n. A section is read only when its sales flag in the header is
    ''' nonzero.
    ''' </summary>
    Structure JV_H1
        Const InfoCnt1 As Integer = 27
        Const InfoCnt2 As Integer = 35
        Const InfoCnt3 As Integer = 152
        Const InfoCnt4 As Integer = 305
        Const InfoCnt5 As Integer = 815
        Const StartByte1 As Integer = 83
        Const StartByte2 As Integer = 923
        Const StartByte3 As Integer = 1463
        Const StartByte4 As Integer = 6971
        Const StartByte5 As Integer = 12479
        Const ByteSize1 As Integer = 15
        Const ByteSize2 As Integer = 15
        Const ByteSize3 As Integer = 18
        Const ByteSize4 As Integer = 18
        Const ByteSize5 As Integer = 20

        Dim parentInfo As HYOSU
        Dim childInfo1() As HYOSU_TANPUKU
        Dim childInfo2() As HYOSU_WAKU
        Dim childInfo3() As HYOSU_UMARENWIDE
        Dim childInfo4() As HYOSU_UMATAN
        Dim childInfo5() As HYOSU_SANREN
        Dim kubunInfo As KUBUN_HEAD

        ''' <summary>
        ''' Fills kubunInfo from the same buffer. It is independent of SetData and may be called in
        ''' either order.
        ''' </summary>
        Sub SetKubun(ByRef bBuff() As Byte)
            kubunInfo.SetData(bBuff)
        End Sub

        ''' <summary>
        ''' Each section rebuilds arr so that ToArray(GetType(X)) sees only elements of type X. A
        ''' mixed list would make that cast throw.
        ''' </summary>
        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim a As Integer = 1
            Dim b As Integer = 1
            Dim c As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec1 As HYOSU_TANPUKU
            Dim rec2 As HYOSU_WAKU
            Dim rec3 As HYOSU_UMARENWIDE
            Dim rec4 As HYOSU_UMATAN
            Dim rec5 As HYOSU_SANREN

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報のセット
            seCnt = Integer.Parse(parentInfo.torokuTosu)

            ' CDbl turns the flag string into a number, and any nonzero value counts as True. A
            ' "0" flag skips the section and leaves that childInfo array unassigned by this call.
            If CDbl(parentInfo.hatubaiFlag1) Then
                '単勝複勝
                For i = 0 To seCnt - 1 Step 1
                    rec1 = New HYOSU_TANPUKU
                    ' Win/place slots are read only for the registered count: slot i at 83 + i ×
                    ' 15.
                    rec1.SetData(bBuff, (StartByte1 + i * ByteSize1), parentInfo)
                    If rec1.tanHyo.Equals("") = False Then
                        arr.Add(rec1) '登録
                    End If
                Next i

                '子構造体を配列に退避
                childInfo1 = CType(arr.ToArray(GetType(HYOSU_TANPUKU)), HYOSU_TANPUKU())
                ' A fresh list is needed here; see the note on SetData about mixed element types.
                arr = New ArrayList
                arr.Clear()
                arr.TrimToSize()
            End If

            If CDbl(parentInfo.hatubaiFlag3) Then
                '枠連
                For i = 0 To InfoCnt2
                    rec2 = New HYOSU_WAKU
                    rec2.SetData(bBuff, (StartByte2 + i * ByteSize2), parentInfo)
                    If rec2.hyo.Equals("") = False Then
                        arr.Add(rec2) '登録
                    End If
                Next i

                '子構造体を配列に退避
                childInfo2 = CType(arr.ToArray(GetType(HYOSU_WAKU)), HYOSU_WAKU())
                arr = New ArrayList
                arr.Clear()
                arr.TrimToSize()
            End If

            ' i is the slot index in the fixed table and restarts at 0 for this section.
            i = 0
            If CDbl(parentInfo.hatubaiFlag4) Then
                '馬連
                For a = 1 To ByteSize4
                    For b = a + 1 To ByteSize4
                        ' Pairs beyond the registered count still advance i. With seCnt = 10,
                        ' skipping (3,11) keeps (4,5) at its own fixed slot.
                        If a > seCnt Or b > seCnt Then
                            i = i + 1
                            Continue For
                        End If
                        rec3 = New HYOSU_UMARENWIDE
                        ' The slot offset is 1463 + i × 18.
                        rec3.SetData(bBuff, (StartByte3 + i * ByteSize3), parentInfo)
                        If rec3.umarenHyo.Equals("") = False Then
                            arr.Add(rec3) '登録
                        End If
                        i = i + 1
                    Next b
                Next a

                '子構造体を配列に退避
                childInfo3 = CType(arr.ToArray(GetType(HYOSU_UMARENWIDE)), HYOSU_UMARENWIDE())
                arr = New ArrayList
                arr.Clear()
                arr.TrimToSize()
            End If

            i = 0
            ' Ordered pairs a ≠ b give 18 × 17 = 306 slots (0 to 305, InfoCnt4). For example,
            ' (1,2) → 0, (1,18) → 16 and (2,1) → 17.
            If CDbl(parentInfo.hatubaiFlag6) Then
                '馬単
                For a = 1 To ByteSize4
                    For b = 1 To ByteSize4
                        ' a = b has no slot in the table, so i is deliberately not advanced here.
                        If a = b Then
                            Continue For '同一馬番初期化データは省く
                        End If
                        If a > seCnt Or b > seCnt Then
                            i = i + 1
                            Continue For
                        End If
                        rec4 = New HYOSU_UMATAN
                        ' The slot offset is 6971 + i × 18.
                        rec4.SetData(bBuff, (StartByte4 + i * ByteSize4), parentInfo)
                        If rec4.hyo.Equals("") = False Then
                            arr.Add(rec4) '登録
                        End If
                        i = i + 1
                    Next b
                Next a

                '子構造体を配列に退避
                childInfo4 = CType(arr.ToArray(GetType(HYOSU_UMATAN)), HYOSU_UMATAN())
                arr = New ArrayList
                arr.Clear()
                arr.TrimToSize()
            End If

            ' Unordered triples a < b < c fill C(18,3) = 816 slots (0 to 815, InfoCnt5) at 12479 +
            ' i × 20. For example, (1,2,3) → 0 and (1,2,4) → 1.
            If CDbl(parentInfo.hatubaiFlag7) Then
                '3連複
                i = 0
                For a = 1 To ByteSize4
                    For b = a + 1 To ByteSize4
                        For c = b + 1 To ByteSize4
                            ' Triples involving an unregistered number still consume a slot index,
                            ' which keeps later offsets aligned.
                            If a > seCnt Or b > seCnt Or c > seCnt Then
                                i = i + 1
                                Continue For
                            End If
                            rec5 = New HYOSU_SANREN
                            rec5.SetData(bBuff, (StartByte5 + i * ByteSize5), parentInfo)
                            If rec5.hyo.Equals("") = False Then
                                arr.Add(rec5) '登録
                            End If
                            i = i + 1
                        Next c
                    Next b
                Next a

                '子構造体を配列に退避
                childInfo5 = CType(arr.ToArray(GetType(HYOSU_SANREN)), HYOSU_SANREN())
            End If
        End Sub
    End Structure
#End Region

#Region "JV_H6 票数6（3連単）"
    ''' <summary>
    ''' Holds trifecta vote counts: a HYOSU2 header followed by a fixed table of ordered triples.
    ''' </summary>
    Structure JV_H6
        Const InfoCnt As Integer = 4895
        Const StartByte As Integer = 50
        Const ByteSize As Integer = 21

        Dim parentInfo As HYOSU2
        Dim childInfo() As HYOSU_SANRENTAN
        Dim kubunInfo As KUBUN_HEAD

        Sub SetKubun(ByRef bBuff() As Byte)
            kubunInfo.SetData(bBuff)
        End Sub

        Sub SetData(ByRef bBuff() As Byte)
            Dim j As Integer
            Dim a, b, c As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec As HYOSU_SANRENTAN

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（HYOSU_SANRENTAN) のセット
            seCnt = Integer.Parse(parentInfo.torokuTosu)
            ' j walks ordered triples of distinct numbers 1 to 18, giving 18 × 17 × 16 = 4896
            ' slots (0 to 4895, InfoCnt). For example, (1,2,3) → 0, (1,2,18) → 15 and (1,3,2) →
            ' 16.
            j = 0
            For a = 1 To 18
                For b = 1 To 18
                    For c = 1 To 18
                        ' Triples with a repeated number have no slot, so j is not advanced.
                        If a = b Or b = c Or a = c Then
                            Continue For '同一馬番初期化データは省く
                        End If
                        ' Triples above the registered count still advance j, so later offsets
                        ' stay aligned.
                        If a > seCnt Or b > seCnt Or c > seCnt Then
                            j = j + 1
                            Continue For
                        End If
                        rec = New HYOSU_SANRENTAN
                        ' The slot offset is 50 + j × 21. Entries with an empty hyo are dropped.
                        rec.SetData(bBuff, (StartByte + j * ByteSize), parentInfo)
                        If rec.hyo.Equals("") = False Then
                            arr.Add(rec) '登録
                        End If
                        j = j + 1
                    Next c
                Next b
            Next a
            '子構造体を配列に退避
            childInfo = CType(arr.ToArray(GetType(HYOSU_SANRENTAN)), HYOSU_SANRENTAN())
        End Sub
    End Structure
#End Region

#Region "JV_O1 オッズ（単勝・複勝・枠連）"
    ''' <summary>
    ''' Holds win/place and bracket-quinella odds in two slot tables, each parsed after the header.
    ''' </summary>
    Structure JV_O1
        Const InfoCnt1 As Integer = 27
        Const InfoCnt2 As Integer = 35
        Const StartByte1 As Integer = 43
        Const StartByte2 As Integer = 603
        Const ByteSize1 As Integer = 8
        Const ByteSize2 As Integer = 9

        Dim parentInfo As ODDS_TANPUKUWAKU_HEAD
        Dim childInfo1() As ODDS_TANPUKU
        Dim childInfo2() As ODDS_WAKU
        Dim kubunInfo As KUBUN_HEAD

        Sub SetKubun(ByRef bBuff() As Byte)
            kubunInfo.SetData(bBuff)
        End Sub

        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec1 As ODDS_TANPUKU
            Dim rec2 As ODDS_WAKU

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（ODDS_TANPUKU) のセット
            seCnt = Integer.Parse(parentInfo.torokuTosu)
            ' These allocations are replaced by the ToArray results below, so the final lengths
            ' equal the numbers of kept entries.
            ReDim childInfo1(InfoCnt1) '0オリジン＋取消・同着2頭分
            ReDim childInfo2(InfoCnt2) '0オリジン＋取消・同着2頭分

            ' Win/place slot i begins at 43 + i × 8. The index i is also handed to each record.
            For i = 0 To seCnt - 1 Step 1
                rec1 = New ODDS_TANPUKU
                rec1.SetData(bBuff, (StartByte1 + i * ByteSize1), parentInfo, i)
                If rec1.tanOdds.Equals("") = False Then
                    arr.Add(rec1) '登録
                End If
            Next i

            '子構造体を配列に退避
            childInfo1 = CType(arr.ToArray(GetType(ODDS_TANPUKU)), ODDS_TANPUKU())
            arr = New ArrayList
            arr.Clear()
            arr.TrimToSize()

            ' Bracket-quinella odds always scan 36 slots at 603 + i × 9, independent of
            ' torokuTosu.
            For i = 0 To InfoCnt2
                rec2 = New ODDS_WAKU
                rec2.SetData(bBuff, (StartByte2 + i * ByteSize2), parentInfo)
                If rec2.odds.Equals("") = False Then
                    arr.Add(rec2) '登録
                End If
            Next i

            '子構造体を配列に退避
            childInfo2 = CType(arr.ToArray(GetType(ODDS_WAKU)), ODDS_WAKU())
        End Sub
    End Structure
#End Region

#Region "JV_O2 オッズ（馬連）"
    ''' <summary>
    ''' Holds quinella odds: 153 pair slots of 13 bytes starting at byte 40.
    ''' </summary>
    Structure JV_O2
        Const InfoCnt As Integer = 152
        Const StartByte As Integer = 40
        Const ByteSize As Integer = 13

        Dim parentInfo As ODDS_UMAREN_HEAD
        Dim childInfo() As ODDS_UMAREN
        Dim kubunInfo As KUBUN_HEAD

        Sub SetKubun(ByRef bBuff() As Byte)
            kubunInfo.SetData(bBuff)
        End Sub

        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim a, b As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec As ODDS_UMAREN

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（ODDS_UMAREN) のセット
            seCnt = Integer.Parse(parentInfo.torokuTosu)

            ' Pair order matches the vote layout: (2,3) → i = 17 → offset 40 + 17 × 13 = 261.
            i = 0
            For a = 1 To 18
                For b = a + 1 To 18
                    ' Pairs beyond the registered count still advance i, so each pair keeps its
                    ' fixed offset.
                    If a > seCnt Or b > seCnt Then
                        i = i + 1
                        Continue For
                    End If
                    rec = New ODDS_UMAREN
                    rec.SetData(bBuff, (StartByte + i * ByteSize), parentInfo)
                    If rec.odds.Equals("") = False Then
                        arr.Add(rec) '登録
                    End If
                    i = i + 1
                Next b
            Next a

            '子構造体を配列に退避
            childInfo = CType(arr.ToArray(GetType(ODDS_UMAREN)), ODDS_UMAREN())
        End Sub
    End Structure
#End Region

#Region "JV_O3 オッズ（ワイド）"
    ''' <summary>
    ''' Holds wide odds with the same pair grid as JV_O2, but with 17-byte slots.
    ''' </summary>
    Structure JV_O3
        Const InfoCnt As Integer = 152
        Const StartByte As Integer = 40
        Const ByteSize As Integer = 17

        Dim parentInfo As ODDS_WIDE_HEAD
        Dim childInfo() As ODDS_WIDE
        Dim kubunInfo As KUBUN_HEAD

        Sub SetKubun(ByRef bBuff() As Byte)
            kubunInfo.SetData(bBuff)
        End Sub

        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim a, b As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec As ODDS_WIDE

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（ODDS_WIDE) のセット
            seCnt = Integer.Parse(parentInfo.torokuTosu)

            i = 0
            For a = 1 To 18
                For b = a + 1 To 18
                    If a > seCnt Or b > seCnt Then
                        i = i + 1
                        Continue For
                    End If
                    rec = New ODDS_WIDE
                    rec.SetData(bBuff, (StartByte + i * ByteSize), parentInfo)
                    ' Entries are kept when oddsLow is non-empty; the other fields do not affect
                    ' filtering.
                    If rec.oddsLow.Equals("") = False Then
                        arr.Add(rec) '登録
                    End If
                    i = i + 1
                Next b
            Next a

            '子構造体を配列に退避
            childInfo = CType(arr.ToArray(GetType(ODDS_WIDE)), ODDS_WIDE())
        End Sub
    End Structure
#End Region

#Region "JV_O4 オッズ（馬単）"
    ''' <summary>
    ''' Holds exacta odds: 306 ordered-pair slots of 13 bytes. The last pair, (18,17), is i = 305 at
    ''' offset 40 + 305 × 13 = 4005.
    ''' </summary>
    Structure JV_O4
        Const InfoCnt As Integer = 305
        Const StartByte As Integer = 40
        Const ByteSize As Integer = 13

        Dim parentInfo As ODDS_UMATAN_HEAD
        Dim childInfo() As ODDS_UMATAN
        Dim kubunInfo As KUBUN_HEAD

        Sub SetKubun(ByRef bBuff() As Byte)
            kubunInfo.SetData(bBuff)
        End Sub

        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim a, b As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec As ODDS_UMATAN

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（ODDS_UMATAN) のセット
            seCnt = Integer.Parse(parentInfo.torokuTosu)

            i = 0
            For a = 1 To 18
                For b = 1 To 18
                    ' Equal numbers have no slot, so i does not move.
                    If a = b Then
                        Continue For '同一馬番初期化データは省く
                    End If
                    If a > seCnt Or b > seCnt Then
                        i = i + 1
                        Continue For
                    End If
                    rec = New ODDS_UMATAN
                    rec.SetData(bBuff, (StartByte + i * ByteSize), parentInfo)
                    If rec.odds.Equals("") = False Then
                        arr.Add(rec) '登録
                    End If
                    i = i + 1
                Next b
            Next a

            '子構造体を配列に退避
            childInfo = CType(arr.ToArray(GetType(ODDS_UMATAN)), ODDS_UMATAN())
        End Sub
    End Structure
#End Region

#Region "JV_O5 オッズ（3連複）"
    ''' <summary>
    ''' Holds trio odds: 816 unordered-triple slots of 15 bytes from byte 40, in the same order as
    ''' the vote table.
    ''' </summary>
    Structure JV_O5
        Const InfoCnt As Integer = 815
        Const StartByte As Integer = 40
        Const ByteSize As Integer = 15

        Dim parentInfo As ODDS_SANREN_HEAD
        Dim childInfo() As ODDS_SANREN
        Dim kubunInfo As KUBUN_HEAD

        Sub SetKubun(ByRef bBuff() As Byte)
            kubunInfo.SetData(bBuff)
        End Sub

        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim a, b, c As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec As ODDS_SANREN

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（ODDS_SANREN) のセット
            seCnt = Integer.Parse(parentInfo.torokuTosu)
            ' This allocation is replaced by the ToArray result at the end of SetData.
            ReDim childInfo(InfoCnt)

            i = 0
            For a = 1 To 18
                For b = a + 1 To 18
                    For c = b + 1 To 18
                        ' Triples above the registered count still advance i.
                        If a > seCnt Or b > seCnt Or c > seCnt Then
                            i = i + 1
                            Continue For
                        End If
                        rec = New ODDS_SANREN
                        rec.SetData(bBuff, (StartByte + i * ByteSize), parentInfo)
                        If rec.odds.Equals("") = False Then
                            arr.Add(rec) '登録
                        End If
                        i = i + 1
                    Next c
                Next b
            Next a

            '子構造体を配列に退避
            childInfo = CType(arr.ToArray(GetType(ODDS_SANREN)), ODDS_SANREN())
        End Sub
    End Structure
#End Region

#Region "JV_O6 オッズ（3連単）"
    ''' <summary>
    ''' Holds trifecta odds: 4896 ordered-triple slots of 17 bytes. The last, (18,17,16), is i =
    ''' 4895 at offset 40 + 4895 × 17 = 83255.
    ''' </summary>
    Structure JV_O6
        Const InfoCnt As Integer = 4895
        Const StartByte As Integer = 40
        Const ByteSize As Integer = 17

        Dim parentInfo As ODDS_SANRENTAN_HEAD
        Dim childInfo() As ODDS_SANRENTAN
        Dim kubunInfo As KUBUN_HEAD

        Sub SetKubun(ByRef bBuff() As Byte)
            kubunInfo.SetData(bBuff)
        End Sub

        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim a, b, c As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec As ODDS_SANRENTAN

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（ODDS_SANRENTAN) のセット
            ReDim childInfo(InfoCnt)
            seCnt = Integer.Parse(parentInfo.torokuTosu)

            ' The same traversal as JV_H6, with its own start byte and slot size.
            i = 0
            For a = 1 To 18
                For b = 1 To 18
                    For c = 1 To 18
                        If a = b Or b = c Or a = c Then
                            Continue For '同一馬番初期化データは省く
                        End If
                        ' Out-of-range triples advance i; repeated numbers were already skipped
                        ' without advancing it.
                        If a > seCnt Or b > seCnt Or c > seCnt Then
                            i = i + 1
                            Continue For
                        End If
                        rec = New ODDS_SANRENTAN
                        ' Entries with an empty odds field are dropped.
                        rec.SetData(bBuff, (StartByte + i * ByteSize), parentInfo)
                        If rec.odds.Equals("") = False Then
                            arr.Add(rec) '登録
                        End If
                        i = i + 1
                    Next c
                Next b
            Next a

            '子構造体を配列に退避
            childInfo = CType(arr.ToArray(GetType(ODDS_SANRENTAN)), ODDS_SANRENTAN())
        End Sub
    End Structure
#End Region

#Region "JV_UM 競走馬マスタ"
    Structure JV_UM
        Dim parentInfo As UMA

        Sub SetData(ByRef bBuff() As Byte)
            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_KS 騎手マスタ"
    ''' <summary>
    ''' Holds a jockey master record with exactly three results blocks (indexes 0 to InfoCnt). No
    ''' blocks are filtered out.
    ''' </summary>
    Structure JV_KS
        Const InfoCnt As Integer = 2
        Const StartByte As Integer = 1015
        Const ByteSize As Integer = 1052

        Dim parentInfo As KISYU
        Dim childInfo() As KISYU_SEISEKI

        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（KISYU_SEISEKI) のセット
            ReDim childInfo(InfoCnt)
            ' Block i begins at 1015 + i × 1052: 1015, 2067 and 3119.
            For i = 0 To InfoCnt
                childInfo(i) = New KISYU_SEISEKI
                childInfo(i).SetData(bBuff, (StartByte + i * ByteSize), parentInfo, i)
            Next i

        End Sub
    End Structure
#End Region

#Region "JV_CH 調教師マスタ"
    ''' <summary>
    ''' Holds a trainer master record with three fixed results blocks, built the same way as JV_KS.
    ''' </summary>
    Structure JV_CH
        Const InfoCnt As Integer = 2
        Const StartByte As Integer = 704
        Const ByteSize As Integer = 1052

        Dim parentInfo As CHOKYO
        Dim childInfo() As CHOKYO_SEISEKI

        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（CHOKYO_SEISEKI) のセット
            ReDim childInfo(InfoCnt)
            For i = 0 To InfoCnt
                childInfo(i) = New CHOKYO_SEISEKI
                ' Block i begins at 704 + i × 1052: 704, 1756 and 2808.
                childInfo(i).SetData(bBuff, (StartByte + i * ByteSize), parentInfo, i)
            Next i
        End Sub
    End Structure
#End Region

#Region "JV_BR 生産者マスタ"
    ''' <summary>
    ''' Header-only record: SetData parses from offset 0, and nothing else is read.
    ''' </summary>
    Structure JV_BR
        Dim parentInfo As SEISAN

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_BN 馬主マスタ"
    Structure JV_BN
        Dim parentInfo As BANUSI
        Sub SetData(ByRef bBuff() As Byte)
            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_HN 繁殖馬マスタ"
    ''' <summary>
    ''' Header-only record; all its fields come from parentInfo.
    ''' </summary>
    Structure JV_HN
        Dim parentInfo As HANSYOKU

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_SK 産駒マスタ"
    Structure JV_SK
        Dim parentInfo As SANKU

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)
        End Sub
    End Structure
#End Region

#Region "JV_RC レコードマスタ"
    Structure JV_RC
        Dim parentInfo As RECORD

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)
        End Sub

    End Structure
#End Region

#Region "JV_HC 坂路調教"
    Structure JV_HC
        Dim parentInfo As HANRO

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_WH 馬体重"
    ''' <summary>
    ''' Header-only record parsed from offset 0.
    ''' </summary>
    Structure JV_WH
        Dim parentInfo As BATAIJYU

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_WE 天候馬場状態"
    Structure JV_WE
        Dim parentInfo As TENKO_BABA
        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)
            '親情報のセット
            parentInfo.SetData(bBuff, 0)
        End Sub
    End Structure
#End Region

#Region "JV_AV 出走取消・競走除外"
    ''' <summary>
    ''' Header-only record; nothing beyond the parentInfo fields is read.
    ''' </summary>
    Structure JV_AV
        Dim parentInfo As TORIKESI_JYOGAI

        '出走取消・競走除外データのセット
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure

#End Region

#Region "JV_JC 騎手変更"
    Structure JV_JC
        Dim parentInfo As KISYU_CHANGE

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_TC 発走時刻変更"
    Structure JV_TC
        Dim parentInfo As HASSOU_JIKOKU_CHANGE

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_CC コース変更"
    Structure JV_CC
        Dim parentInfo As COURSE_CHANGE

        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_DM 情報マスタ"
    ''' <summary>
    ''' Header-only record parsed from offset 0.
    ''' </summary>
    Structure JV_DM
        Dim parentInfo As MINING
        Sub SetData(ByRef bBuff() As Byte)

            '親情報のセット
            parentInfo.SetData(bBuff, 0)
        End Sub
    End Structure
#End Region

#Region "JV_YS スケジュール"
    Structure JV_YS
        Dim parentInfo As SCHEDULE
        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)
            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_J1 変動後オッズ（単勝・複勝・枠連）"
    ''' <summary>
    ''' Holds win/place and bracket-quinella odds with the same offsets and filtering as JV_O1, but
    ''' has no SetKubun.
    ''' </summary>
    Structure JV_J1
        Const InfoCnt1 As Integer = 27
        Const InfoCnt2 As Integer = 35
        Const StartByte1 As Integer = 43
        Const StartByte2 As Integer = 603
        Const ByteSize1 As Integer = 8
        Const ByteSize2 As Integer = 9

        Dim parentInfo As JODDS_TANPUKUWAKU_HEAD
        Dim childInfo1() As JODDS_TANPUKU
        Dim childInfo2() As JODDS_WAKU

        '変動後オッズデータのセット
        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec1 As JODDS_TANPUKU
            Dim rec2 As JODDS_WAKU

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（JODDS_TANPUKU) のセット
            seCnt = Integer.Parse(parentInfo.torokuTosu)
            ' These allocations are replaced by the ToArray results below.
            ReDim childInfo1(InfoCnt1) '0オリジン＋取消・同着2頭分
            ReDim childInfo2(InfoCnt2) '0オリジン＋取消・同着2頭分

            ' Slot i begins at 43 + i × 8, and i is handed to each record, as in JV_O1.
            For i = 0 To seCnt - 1 Step 1
                rec1 = New JODDS_TANPUKU
                rec1.SetData(bBuff, (StartByte1 + i * ByteSize1), parentInfo, i)
                If rec1.tanOdds.Equals("") = False Then
                    arr.Add(rec1) '登録
                End If
            Next i

            '子構造体を配列に退避
            childInfo1 = CType(arr.ToArray(GetType(JODDS_TANPUKU)), JODDS_TANPUKU())
            arr = New ArrayList
            arr.Clear()
            arr.TrimToSize()

            ' Always scans 36 bracket slots at 603 + i × 9.
            For i = 0 To InfoCnt2
                rec2 = New JODDS_WAKU
                rec2.SetData(bBuff, (StartByte2 + i * ByteSize2), parentInfo)
                If rec2.odds.Equals("") = False Then
                    arr.Add(rec2) '登録
                End If
            Next i

            '子構造体を配列に退避
            childInfo2 = CType(arr.ToArray(GetType(JODDS_WAKU)), JODDS_WAKU())
        End Sub
    End Structure
#End Region

#Region "JV_J2 変動後オッズ（馬連）"
    ''' <summary>
    ''' Holds quinella odds with the same 153-slot pair grid as JV_O2: 13-byte slots from byte 40.
    ''' </summary>
    Structure JV_J2
        Const InfoCnt As Integer = 152
        Const StartByte As Integer = 40
        Const ByteSize As Integer = 13

        Dim parentInfo As JODDS_UMAREN_HEAD
        Dim childInfo() As JODDS_UMAREN
        '変動後オッズデータのセット
        Sub SetData(ByRef bBuff() As Byte)
            Dim i As Integer
            Dim a, b As Integer
            Dim seCnt As Integer
            Dim arr As New ArrayList
            Dim rec As JODDS_UMAREN

            arr.Clear()
            arr.TrimToSize()

            '親情報のセット
            parentInfo.SetData(bBuff, 0)

            '子情報（JODDS_UMAREN) のセット
            seCnt = Integer.Parse(parentInfo.torokuTosu)

            ' Pairs above the registered count still advance i, keeping later offsets fixed.
            i = 0
            For a = 1 To 18
                For b = a + 1 To 18
                    If a > seCnt Or b > seCnt Then
                        i = i + 1
                        Continue For
                    End If
                    rec = New JODDS_UMAREN
                    rec.SetData(bBuff, (StartByte + i * ByteSize), parentInfo)
                    If rec.odds.Equals("") = False Then
                        arr.Add(rec) '登録
                    End If
                    i = i + 1
                Next b
            Next a

            '子構造体を配列に退避
            childInfo = CType(arr.ToArray(GetType(JODDS_UMAREN)), JODDS_UMAREN())
        End Sub
    End Structure
#End Region

#Region "JV_HS 競走馬市場取引価格"
    ''' <summary>
    ''' Header-only record parsed from offset 0.
    ''' </summary>
    Structure JV_HS
        Dim parentInfo As SALE
        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)
            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "JV_HY 馬名の意味"
    ''' <summary>
    ''' Header-only record parsed from offset 0.
    ''' </summary>
    Structure JV_HY
        Dim parentInfo As BAMEIORIGIN
        'データをセットする
        Sub SetData(ByRef bBuff() As Byte)
            '親情報のセット
            parentInfo.SetData(bBuff, 0)

        End Sub
    End Structure
#End Region

#Region "親構造体"
    Partial Structure TOKU_RACE
        Dim recordSpec As String
        Dim dataKubun As String
        Dim makeDate As String
        Dim year As String
        Dim monthDay As String
        Dim jyoCD As String
        Dim kaiji As String
        Dim nichiji As String
        Dim raceNum As String
        Dim youbiCD As String
        Dim tokuNum As String
        Dim hondai As String
        Dim fukudai As String
        Dim kakko As String
        Dim hondaiEng As String
        Dim fukudaiEng As String
        Dim kakkoEng As String
        Dim ryakusyo10 As String
        Dim ryakusyo6 As String
        Dim ryakusyo3 As String
        Dim kubun As String
        Dim nkai As String
        Dim gradeCD As String
        Dim syubetuCD As String
        Dim kigoCD As String
        Dim jyuryoCD As String
        Dim jyokenCD1 As String
        Dim jyokenCD2 As String
        Dim jyokenCD3 As String
        Dim jyokenCD4 As String
        Dim jyokenCD5 As String
        Dim kyori As String
        Dim trackCD As String
        Dim courseKubunCD As String
        Dim handiDate As String
        ''' <summary>
        ''' JV_TK.SetData converts this field with CDbl to decide how many TOKU slots to read, so it
        ''' must hold a number.
        ''' </summary>
        Dim torokuTosu As String
    End Structure
#End Region

End Module
