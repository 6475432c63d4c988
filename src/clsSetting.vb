''' <summary>
''' 取り込んだ文字列を格納するときの文字コード（MidB2S が分岐する）
''' </summary>
Public Enum ENCODE
    SJIS
    UTF8
    ''' <summary>EUC-JP（コードページ 51932）</summary>
    EUCJP
End Enum

''' <summary>
''' 環境設定クラス。clsSettingManage が setting.xml へ書き出し、読み込む。
''' </summary>
Public Class clsSetting
    ''' <summary>1,2 SQL Server / 3 Access(ODBC) / 4 Oracle / 5 PostgreSQL / その他 ODBC</summary>
    Public dbType As Integer = 1
    Public connectString As String = ""
    Public encode As ENCODE = ENCODE.SJIS
    ''' <summary>自動更新の間隔（分）</summary>
    Public betweenNormal As Integer = 30
    ''' <summary>SQLタブの最大表示件数</summary>
    Public sqlMaxRow As Integer = 100

    '各グループで選ばれたデータ種別
    Public speedKind As String() = New String() {}
    Public normalKind As String() = New String() {}
    Public thisweekKind As String() = New String() {}
    Public setupKind As String() = New String() {}
    ''' <summary>セットアップデータを取り込むか</summary>
    Public setupData As Boolean = False

    '再開位置：データ種別ごとの fromtime と、セットアップ中に最後に取り込んだファイル名
    Public fromTime As clsSpecValue() = New clsSpecValue() {}
    Public fileName As clsSpecValue() = New clsSpecValue() {}
End Class

''' <summary>
''' データ種別と値の組（setting.xml に書き出すため）
''' </summary>
Public Class clsSpecValue
    Public spec As String
    Public value As String
End Class
