Namespace Global.TorneLix.TSLibrary

    ''' <summary>画面が使う定数</summary>
    Public NotInheritable Class TSConst

        ''' <summary>
        ''' The private constructor stops instances from being made, so the nested classes are
        ''' reached only through the class name.
        ''' </summary>
        Private Sub New()
        End Sub

        Public NotInheritable Class ConstTexts
            Private Sub New()
            End Sub

            ''' <summary>ウィンドウタイトルの書式（{0}：画面名）</summary>
            Public Const ApplicationTitle As String = "電子請求受付システム（{0}）"
        End Class

        ''' <summary>
        ''' Inside TSConst, the bare name SystemKubun means this nested class, so the Global path is
        ''' needed to reach the enum of the same name.
        ''' </summary>
        Public NotInheritable Class SystemKubun
            Private Sub New()
            End Sub

            ''' <summary>取込送信（本プログラム）のシステム区分</summary>
            Public Const Ukezuke As Global.TorneLix.TS.SystemKubun = Global.TorneLix.TS.SystemKubun.Ukezuke
        End Class

    End Class

End Namespace
