''' <summary>
''' Shared form constants: "-" as the placeholder for blank text, two form identifiers, a
''' per-character pixel width and a 96 base DPI.
''' </summary>
Public Class clsConstForm

#Region "定数定義"
    Public Const GCstrDefNothing As String = "-"                          '空白文字時に出力する文字

#End Region

#Region "帳票識別用"
    Public Const GCstrFormDownload As String = "ダウンロード"

    Public Const GCstrFormCommunicate As String = "通信"
#End Region

    Public Const GCintCharPixelHalf9 As Integer = 6
    Public Const GCsngBasisDpi As Single = 96

End Class
