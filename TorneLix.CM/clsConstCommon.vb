''-----------------------------------------------------------------------------------------
'''<Summary>共通定数定義クラス</Summary>
''-----------------------------------------------------------------------------------------
Public Class clsConstCommon
#Region "処理名"
	''' <summary>処理名（指定）</summary>
	Public Const Shitei As String = "1"

	''' <summary>
	''' Each processing-name code is a distinct one-character string, from "1" to "8". They are
	''' strings, not integers.
	''' </summary>
	Public Const GHCH As String = "2"

	Public Const Sodan As String = "3"

	Public Const Kijyungaito As String = "4"

	Public Const Shogaiji As String = "5"

	Public Const Chiiki As String = "6"

	Public Const ShogaijiSodan As String = "7"

	Public Const ShogaijiKijungaito As String = "8"

#End Region
End Class
