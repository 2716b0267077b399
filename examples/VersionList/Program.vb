' 例: バージョン一覧ダイアログ (TorneLix.frmVersionList) を表示する。
Module Program
    Sub Main()
        Call New TorneLix.frmVersionList().ShowDialog()
    End Sub
End Module
