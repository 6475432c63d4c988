' Stand-in for the JV-Link ActiveX control (AxJVDTLabLib.AxJVLink) that serves JV-Data files
' from a local folder.
'
' フォルダ: 環境変数 JVLINK_DATA、無ければ EveryDB.exe と同じ場所の jvdata。
' 蓄積系: <フォルダ>/<dataspec>/ のファイル（名前の先頭14文字がタイムスタンプ YYYYMMDDhhmmss）。
' 速報系: <フォルダ>/<dataspec>/ のファイルのうち、名前がキーで始まるもの。
' 1ファイルは Shift_JIS のテキストで、1行（CR LF 区切り）が1レコード。

' The root namespace is AxJVDTLabLib as well, so Global keeps the name from doubling.
Namespace Global.AxJVDTLabLib

    Public Class AxJVLink
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private Shared ReadOnly StoreSpecs() As String =
            {"TOKU", "RACE", "DIFF", "BLOD", "SLOP", "YSCH", "HOSE", "HOYU", "TCOV", "RCOV"}
        Private Shared ReadOnly RtSpecs() As String =
            {"0B11", "0B12", "0B13", "0B14", "0B20", "0B30", "0B31", "0B32", "0B33", "0B34",
             "0B35", "0B36", "0B41", "0B42"}

        ''' <summary>読込中のファイルのタイムスタンプ（ファイル名の先頭14文字）</summary>
        Public m_CurrentFileTimeStamp As String = ""

        Private isInit As Boolean = False           ' JVInit 済み
        Private isOpen As Boolean = False           ' JVOpen / JVRTOpen 済み
        Private files As New List(Of String)        ' 読み込むファイル（フルパス、名前順）
        Private fileIndex As Integer = -1           ' 読込中のファイルの位置
        Private records As List(Of Byte())          ' 読込中のファイルのレコード
        Private recordIndex As Integer = 0          ' 次に返すレコードの位置
        Private boundaryDone As Boolean = False     ' ファイルの区切り(-1)を返した、またはスキップした

        ''' <summary>フォームのリソースには状態が無いので保持するだけ</summary>
        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Function JVInit(ByVal sid As String) As Integer
            isInit = True
            Return 0
        End Function

        ''' <summary>設定画面は無い（フォルダは JVLINK_DATA で指定する）</summary>
        Public Function JVSetUIProperties() As Integer
            Return 0
        End Function

        ''' <summary>蓄積系データを開く</summary>
        Public Function JVOpen(ByVal dataspec As String, ByVal fromtime As String, ByVal [option] As Integer,
                               ByRef readcount As Integer, ByRef downloadcount As Integer,
                               ByRef lastfiletimestamp As String) As Integer
            If Not isInit Then Return -201
            If isOpen Then Return -202
            If Array.IndexOf(StoreSpecs, dataspec) < 0 Then Return -111
            ' Only a bare 14-digit fromtime passes in this stub, while JV-Link also accepts a
            ' range written as two such stamps joined by a hyphen.
            If Not IsTimeStamp(fromtime) Then Return -112
            If [option] < 1 OrElse [option] > 4 Then Return -115

            ' Here option is only range-checked, and every option picks the same files newer than
            ' fromtime, while JV-Link serves this week's data for option 2 and setup data for
            ' options 3 and 4.
            Dim found As New List(Of String)
            For Each path As String In SpecFiles(dataspec)
                Dim stamp As String = TimeStampOf(path)
                If IsTimeStamp(stamp) AndAlso String.CompareOrdinal(stamp, fromtime) > 0 Then
                    found.Add(path)
                End If
            Next
            If found.Count = 0 Then Return -1

            StartOpen(found)
            ' Nothing is downloaded, so the same count goes out as both read and downloaded,
            ' whereas JV-Link reports in downloadcount the files it still has to fetch from the
            ' server.
            readcount = found.Count
            downloadcount = found.Count
            ' 名前順なので最後のファイルが最新
            lastfiletimestamp = TimeStampOf(found(found.Count - 1))
            Return 0
        End Function

        ''' <summary>速報系データを開く</summary>
        Public Function JVRTOpen(ByVal dataspec As String, ByVal key As String) As Integer
            If Not isInit Then Return -201
            If isOpen Then Return -202
            If Array.IndexOf(RtSpecs, dataspec) < 0 Then Return -111
            If String.IsNullOrEmpty(key) Then Return -114

            Dim found As New List(Of String)
            For Each path As String In SpecFiles(dataspec)
                If IO.Path.GetFileName(path).StartsWith(key, StringComparison.Ordinal) Then
                    found.Add(path)
                End If
            Next
            If found.Count = 0 Then Return -1

            StartOpen(found)
            Return 0
        End Function

        ''' <summary>
        ''' 次のレコード（CR LF を含む）を新しい配列で buff に渡し、そのバイト数を返す。
        ''' ファイルの区切りで1度 -1、最後のファイルを読み終えたら 0。
        ''' </summary>
        Public Function JVGets(ByRef buff As Byte(), ByVal size As Integer, ByRef filename As String) As Integer
            If Not isOpen Then Return -203

            Do
                If records IsNot Nothing AndAlso recordIndex < records.Count Then
                    buff = records(recordIndex)
                    recordIndex += 1
                    filename = IO.Path.GetFileName(files(fileIndex))
                    Return buff.Length
                End If

                ' 今のファイルは読み終えた
                If fileIndex + 1 >= files.Count Then Return 0

                If records IsNot Nothing AndAlso Not boundaryDone Then
                    ' 区切り: filename と m_CurrentFileTimeStamp は読み終えたファイルのまま
                    boundaryDone = True
                    filename = IO.Path.GetFileName(files(fileIndex))
                    Return -1
                End If

                ' 次のファイルへ
                fileIndex += 1
                records = ReadRecords(files(fileIndex))
                recordIndex = 0
                boundaryDone = False
                m_CurrentFileTimeStamp = TimeStampOf(files(fileIndex))
            Loop
        End Function

        ''' <summary>今のファイルの残りを読み飛ばす（次の JVGets は次のファイルの最初のレコード）</summary>
        Public Sub JVSkip()
            If records IsNot Nothing Then
                recordIndex = records.Count
                boundaryDone = True
            End If
        End Sub

        ''' <summary>ダウンロード済みのファイル数（ローカルなので開いたファイルすべて）</summary>
        Public Function JVStatus() As Integer
            If Not isOpen Then Return -203
            Return files.Count
        End Function

        Public Function JVClose() As Integer
            isOpen = False
            files = New List(Of String)
            fileIndex = -1
            records = Nothing
            recordIndex = 0
            boundaryDone = False
            Return 0
        End Function

        ''' <summary>フォルダの dataspec ごとのフォルダから、その名前のファイルを削除する</summary>
        Public Function JVFiledelete(ByVal filename As String) As Integer
            Dim folder As String = DataFolder()
            If String.IsNullOrEmpty(filename) OrElse Not Directory.Exists(folder) Then Return 0
            For Each dir As String In Directory.GetDirectories(folder)
                Dim path As String = IO.Path.Combine(dir, IO.Path.GetFileName(filename))
                If File.Exists(path) Then File.Delete(path)
            Next
            Return 0
        End Function

        Private Sub StartOpen(ByVal found As List(Of String))
            isOpen = True
            files = found
            fileIndex = -1
            records = Nothing
            recordIndex = 0
            boundaryDone = False
            m_CurrentFileTimeStamp = ""
        End Sub

        Private Shared Function DataFolder() As String
            Dim folder As String = Environment.GetEnvironmentVariable("JVLINK_DATA")
            If String.IsNullOrEmpty(folder) Then
                folder = IO.Path.Combine(Application.StartupPath, "jvdata")
            End If
            Return folder
        End Function

        ''' <summary>dataspec のフォルダのファイル（名前順）</summary>
        Private Shared Function SpecFiles(ByVal dataspec As String) As List(Of String)
            Dim result As New List(Of String)
            Dim dir As String = IO.Path.Combine(DataFolder(), dataspec)
            If Directory.Exists(dir) Then
                result.AddRange(Directory.GetFiles(dir))
                result.Sort(Function(a, b) String.CompareOrdinal(IO.Path.GetFileName(a), IO.Path.GetFileName(b)))
            End If
            Return result
        End Function

        ''' <summary>ファイル名の先頭14文字</summary>
        Private Shared Function TimeStampOf(ByVal path As String) As String
            Return Strings.Left(IO.Path.GetFileName(path), 14)
        End Function

        Private Shared Function IsTimeStamp(ByVal s As String) As Boolean
            If s Is Nothing OrElse s.Length <> 14 Then Return False
            For Each c As Char In s
                If c < "0"c OrElse c > "9"c Then Return False
            Next
            Return True
        End Function

        ''' <summary>ファイルのバイト列を CR LF で分ける（CR LF はレコードに含める）</summary>
        Private Shared Function ReadRecords(ByVal path As String) As List(Of Byte())
            Dim bytes() As Byte = File.ReadAllBytes(path)
            Dim result As New List(Of Byte())
            Dim start As Integer = 0
            For i As Integer = 0 To bytes.Length - 2
                If bytes(i) = 13 AndAlso bytes(i + 1) = 10 Then
                    result.Add(Slice(bytes, start, i + 2 - start))
                    start = i + 2
                End If
            Next
            ' 最後の行に CR LF が無い場合
            If start < bytes.Length Then result.Add(Slice(bytes, start, bytes.Length - start))
            Return result
        End Function

        Private Shared Function Slice(ByVal bytes() As Byte, ByVal start As Integer, ByVal length As Integer) As Byte()
            Dim part(length - 1) As Byte
            Array.Copy(bytes, start, part, 0, length)
            Return part
        End Function

    End Class

End Namespace
