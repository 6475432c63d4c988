Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' 環境設定の管理クラス。設定は EveryDB.exe と同じフォルダの setting.xml に保存する。
''' </summary>
Class clsSettingManage

    ''' <summary>
    ''' Starts with clsSetting's defaults until deserialize replaces the whole object; every getter
    ''' and setter below works on whichever instance is current, so call deserialize before reading
    ''' any setting.
    ''' </summary>
    Public Shared setting As New clsSetting

    Private Const DEFAULT_FROMTIME As String = "19860101000000"

    Private Shared Function settingFile() As String
        ' The file always sits beside the running executable, and the path is built again on each
        ' call.
        Return Path.Combine(Application.StartupPath, "setting.xml")
    End Function

    ''' <summary>
    ''' setting.xml を読み込む。ファイルが無ければ既定値のままとし、何も書かない
    ''' （MyRegistry は setting.xml が無いことを初回起動とみなす）。
    ''' </summary>
    Public Shared Sub deserialize()
        If Not File.Exists(settingFile()) Then
            Exit Sub
        End If
        Dim serializer As New XmlSerializer(GetType(clsSetting))
        Using reader As New StreamReader(settingFile())
            ' XmlSerializer builds a fresh clsSetting, so any element missing from the XML keeps
            ' that class's field initializer value, such as an empty kind array.
            setting = CType(serializer.Deserialize(reader), clsSetting)
        End Using
    End Sub

    ''' <summary>
    ''' 現在の設定を setting.xml へ書き出す。
    ''' </summary>
    Public Shared Sub serialize()
        Dim serializer As New XmlSerializer(GetType(clsSetting))
        ' StreamWriter replaces the file's contents, so each call writes the full current setting
        ' rather than only the changed fields.
        Using writer As New StreamWriter(settingFile())
            serializer.Serialize(writer, setting)
        End Using
    End Sub

    Public Shared Function getSpeedKind() As String()
        ' Returning a clone lets callers change the returned array without changing the stored
        ' one. The same holds for the other kind getters.
        Return CType(setting.speedKind.Clone(), String())
    End Function

    Public Shared Function getNormalKind() As String()
        Return CType(setting.normalKind.Clone(), String())
    End Function

    Public Shared Function getThisweekKind() As String()
        Return CType(setting.thisweekKind.Clone(), String())
    End Function

    Public Shared Function getSetupKind() As String()
        Return CType(setting.setupKind.Clone(), String())
    End Function

    Public Shared Function isSetupData() As Boolean
        Return setting.setupData
    End Function

    Public Shared Function getSqlMaxRow() As Integer
        Return setting.sqlMaxRow
    End Function

    ''' <summary>
    ''' SQLタブの最大表示件数を設定とともに保存する。
    ''' </summary>
    Public Shared Sub setSqlMaxRow(ByVal maxRow As Integer)
        setting.sqlMaxRow = maxRow
        ' This setter saves at once, while SetFromTime and SetFileName only change memory and wait
        ' for a later serialize call.
        serialize()
    End Sub

    ''' <summary>
    ''' JVOpen の fromtime (YYYYMMDDhhmmss)。未保存なら 19860101000000。
    ''' </summary>
    Public Shared Function GetFromTime(ByVal spec As String) As String
        Return findValue(setting.fromTime, spec, DEFAULT_FROMTIME)
    End Function

    Public Shared Sub SetFromTime(ByVal spec As String, ByVal time As String)
        ' The result is assigned back because storeValue returns a new, longer array when the spec
        ' is new. That addition would be lost if the result were ignored.
        setting.fromTime = storeValue(setting.fromTime, spec, time)
    End Sub

    ''' <summary>
    ''' セットアップ中に最後に取り込んだファイル名。未保存なら ""。
    ''' </summary>
    Public Shared Function GetFileName(ByVal spec As String) As String
        Return findValue(setting.fileName, spec, "")
    End Function

    Public Shared Sub SetFileName(ByVal spec As String, ByVal name As String)
        setting.fileName = storeValue(setting.fileName, spec, name)
    End Sub

    ''' <summary>
    ''' 全データ種別の fromtime を忘れて保存する（テーブルのクリア時）。
    ''' </summary>
    Public Shared Sub refreshFromTime()
        ' An empty array makes GetFromTime fall back to DEFAULT_FROMTIME for every spec.
        setting.fromTime = New clsSpecValue() {}
        serialize()
    End Sub

    ''' <summary>
    ''' 全データ種別のセットアップ再開ファイル名を忘れて保存する（テーブルのクリア時）。
    ''' </summary>
    Public Shared Sub refreshFileName()
        setting.fileName = New clsSpecValue() {}
        serialize()
    End Sub

    Private Shared Function findValue(ByVal list As clsSpecValue(), ByVal spec As String, ByVal defaultValue As String) As String
        ' The search goes in order and the first entry whose spec matches wins. An empty list
        ' gives defaultValue.
        For Each item As clsSpecValue In list
            If item.spec = spec Then
                Return item.value
            End If
        Next
        Return defaultValue
    End Function

    Private Shared Function storeValue(ByVal list As clsSpecValue(), ByVal spec As String, ByVal value As String) As clsSpecValue()
        For Each item As clsSpecValue In list
            If item.spec = spec Then
                ' The entry is changed in place and the same array comes back, so a spec is never
                ' stored twice by this method.
                item.value = value
                Return list
            End If
        Next
        ' For a new spec, the entries are copied into a list and one is added. For example, {RACE}
        ' with spec YSCH becomes {RACE, YSCH}.
        Dim added As New List(Of clsSpecValue)(list)
        added.Add(New clsSpecValue With {.spec = spec, .value = value})
        Return added.ToArray()
    End Function

    ''' <summary>
    ''' データ種別が運ぶレコード種別IDのうち、取り込むもの（clsDBImport.SetData が扱うもの）。
    ''' </summary>
    ''' <param name="isStore">蓄積系(JVOpen)なら True、速報系(JVRTOpen)なら False</param>
    ''' <param name="spec">データ種別</param>
    ''' <param name="opt">JVOpen のオプション</param>
    ''' <param name="scheduleMode">速報系のためのスケジュール取得中なら True</param>
    Public Shared Function getUpdateRecord(ByVal isStore As Boolean, ByVal spec As String, _
                                           ByVal opt As Integer, ByVal scheduleMode As Boolean) As ArrayList
        Dim records As String = ""
        If isStore Then
            Select Case spec
                Case "TOKU" : records = "TK"
                Case "RACE" : records = "RA SE HR H1 H6 O1 O2 O3 O4 O5 O6"
                Case "DIFF" : records = "RA SE UM KS CH BR BN RC"
                Case "BLOD" : records = "HN SK"
                Case "SLOP" : records = "HC"
                Case "YSCH" : records = "YS"
                Case "HOSE" : records = "HS"
                Case "HOYU" : records = "HY"
                Case "TCOV" : records = "UM KS CH BR BN"
                Case "RCOV" : records = "UM KS CH BR BN RC"
            End Select
        Else
            Select Case spec
                Case "0B11" : records = "WH"
                Case "0B12" : records = "RA SE HR"
                Case "0B13" : records = "DM"
                Case "0B14" : records = "WE AV JC TC CC"
                Case "0B20" : records = "H1 H6"
                Case "0B30" : records = "O1 O2 O3 O4 O5 O6"
                Case "0B31", "0B41" : records = "O1"
                Case "0B32", "0B42" : records = "O2"
                Case "0B33" : records = "O3"
                Case "0B34" : records = "O4"
                Case "0B35" : records = "O5"
                Case "0B36" : records = "O6"
            End Select
        End If
        ' Splitting on spaces and dropping empty entries turns "RA SE HR" into three IDs. A spec
        ' matched by no Case leaves records as "" and gives an empty ArrayList.
        Return New ArrayList(records.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))
    End Function

End Class
