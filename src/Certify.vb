''' <summary>
''' Checks a serial string by reading eight letters from fixed positions, turning them back into
''' digits and testing the number they form. judge calls decrypt, which picks the characters, maps
''' each one through recovery and parses the eight-digit result. judge accepts the serial when that
''' number divides evenly by its constant divisor. convert is the digit-to-letter mapping used to
''' build serials, and recovery reverses it for its ten letters.
''' </summary>
Class Certify


    'シリアル番号から数値取得
    Public Shared Function decrypt(ByVal str As String) As Integer
        ' The serial needs at least 20 characters, since index 19 is read; shorter input throws,
        ' and judge turns that into False.
        Dim c1() As Char = str.ToCharArray
        Dim r1(7) As Char
        ' Digit order follows this index list, so a "K" at index 15 becomes the leading "1" of the
        ' number.
        r1(0) = recovery(c1(15))
        r1(1) = recovery(c1(10))
        r1(2) = recovery(c1(2))
        r1(3) = recovery(c1(19))
        r1(4) = recovery(c1(4))
        r1(5) = recovery(c1(5))
        r1(6) = recovery(c1(11))
        r1(7) = recovery(c1(12))
        Dim tmpstr As String = New String(r1)
        ' Any letter that recovery maps to "X" makes Parse throw; eight digits always fit in an
        ' Integer.
        Return Integer.Parse(tmpstr)
    End Function


    '判定
    Public Shared Function judge(ByVal str As String) As Boolean
        Dim num As Integer = 0
        Dim div As Integer = &H1125
        Try
            num = decrypt(str)
            ' Divisibility by the hex constant is the only test applied to the decoded number.
            If (num Mod div = 0) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Every failure in picking, mapping or parsing counts as an invalid serial rather than
            ' an error.
            Return False
        End Try
    End Function

    'シリアル作成変換
    Public Shared Function convert(ByVal c As Char) As Char
        ' Each digit maps to a distinct letter, and recovery maps that letter back to the same
        ' digit.
        If (c = "0") Then
            Return "P"
        ElseIf (c = "1") Then
            Return "K"
        ElseIf (c = "2") Then
            Return "Y"
        ElseIf (c = "3") Then
            Return "I"
        ElseIf (c = "4") Then
            Return "S"
        ElseIf (c = "5") Then
            Return "E"
        ElseIf (c = "6") Then
            Return "F"
        ElseIf (c = "7") Then
            Return "B"
        ElseIf (c = "8") Then
            Return "U"
        ElseIf (c = "9") Then
            Return "M"
        End If
    End Function

    'シリアル読取変換
    Public Shared Function recovery(ByVal c As Char) As Char
        ' Letters outside convert's ten outputs return "X", so decrypt's parse fails on them.
        If (c = "A") Then
            Return "X"
        ElseIf (c = "B") Then
            Return "7"
        ElseIf (c = "C") Then
            Return "X"
        ElseIf (c = "D") Then
            Return "X"
        ElseIf (c = "E") Then
            Return "5"
        ElseIf (c = "F") Then
            Return "6"
        ElseIf (c = "G") Then
            Return "X"
        ElseIf (c = "H") Then
            Return "X"
        ElseIf (c = "I") Then
            Return "3"
        ElseIf (c = "J") Then
            Return "X"
        ElseIf (c = "K") Then
            Return "1"
        ElseIf (c = "L") Then
            Return "X"
        ElseIf (c = "M") Then
            Return "9"
        ElseIf (c = "N") Then
            Return "X"
        ElseIf (c = "O") Then
            Return "X"
        ElseIf (c = "P") Then
            Return "0"
        ElseIf (c = "Q") Then
            Return "X"
        ElseIf (c = "R") Then
            Return "X"
        ElseIf (c = "S") Then
            Return "4"
        ElseIf (c = "T") Then
            Return "X"
        ElseIf (c = "U") Then
            Return "8"
        ElseIf (c = "V") Then
            Return "X"
        ElseIf (c = "W") Then
            Return "X"
        ElseIf (c = "X") Then
            Return "X"
        ElseIf (c = "Y") Then
            Return "2"
        ElseIf (c = "Z") Then
            Return "X"
        End If
    End Function

End Class
