''' <summary>
''' 明細行（レコード種別 03）の項目位置（clsConstFile の項目番号と同じ値）
''' </summary>
Public Enum FieldNo
    ''' <summary>レコード種別（明細行番号）</summary>
    MeisaiGyoNo = 3
    ''' <summary>サービス提供年月</summary>
    ServiceRyakugo = 4
    ''' <summary>サービスコード</summary>
    ServiceShuruiCode = clsConstFile.GCintElementNoServiceCode
    ''' <summary>サービス単位数</summary>
    ServiceTanisu = clsConstFile.GCintElementNoServiceTanisu
End Enum

''' <summary>
''' レコード区分（各レコードの先頭項目）
''' </summary>
Public Enum DataRecordStr
    ControlRecord = 1
    DataRecord = 2
    EndRecord = 3
End Enum

''' <summary>
''' アプリケーション共通定数
''' </summary>
Public Class ApplicationConst
    ''' <summary>コントロールレコード</summary>
    Public Const RECORD_TYPE_1 As String = "1"
    ''' <summary>データレコード</summary>
    Public Const RECORD_TYPE_2 As String = "2"
    ''' <summary>エンドレコード</summary>
    Public Const RECORD_TYPE_3 As String = "3"
End Class
