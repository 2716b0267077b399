''' <summary>
''' アップデート処理のメッセージ画面（メッセージIDに対応する文言を表示する）
''' </summary>
Public Class frmMessage
    Inherits Form

    ''' <summary>
    ''' Message text is keyed by ID, and {0}, {1} and {2} are filled from gfnShowWindow's args.
    ''' Q0010, I0030 and I0080 take three arguments: the item text, a file count and a size in KB.
    ''' E0050 and E0051 use {1} before {0} in the text, but the arguments still fill by index.
    ''' </summary>
    Private Shared ReadOnly pdicMessage As New Dictionary(Of String, String) From {
        {"I0010", "アップデートの設定が行われていません。" & vbCrLf & "次の画面で、自動アップデートまたは手動アップデートを選択してください。"},
        {"I0020", "以下のアップデートがあります。" & vbCrLf & vbCrLf & "{0}" & vbCrLf & vbCrLf & "メニューの［アップデート］から手動でアップデートを行ってください。"},
        {"Q0010", "以下のアップデートがあります。" & vbCrLf & vbCrLf & "{0}" & vbCrLf & vbCrLf & "（{1}ファイル　{2}KB）" & vbCrLf & "アップデートを行いますか？" & vbCrLf & "［キャンセル］を押すと、今回のアップデートをスキップします。"},
        {"I0030", "以下の必須のアップデートがあります。" & vbCrLf & vbCrLf & "{0}" & vbCrLf & vbCrLf & "（{1}ファイル　{2}KB）" & vbCrLf & "アップデートを行います。"},
        {"I0050", "アップデートをダウンロードしました。" & vbCrLf & "次回起動時にアップデートが適用されます。"},
        {"I0060", "アップデートプログラムを起動します。" & vbCrLf & "アップデートが完了するまでお待ちください。"},
        {"I0070", "{0}は最新の状態です。"},
        {"I0080", "以下の必須のアップデートがあります。" & vbCrLf & vbCrLf & "{0}" & vbCrLf & vbCrLf & "（{1}ファイル　{2}KB）" & vbCrLf & "請求情報を送信する前にアップデートを行います。"},
        {"I0090", "必須のアップデートをダウンロードしました。" & vbCrLf & "請求情報を送信するには、システムを再起動してアップデートを適用してください。"},
        {"W0010", "このアップデートは、お使いのOSのバージョンに応じて適用されます。" & vbCrLf & "アップデートを行いますか？"},
        {"E0010", "事業所が登録されていないため、アップデートの確認ができません。" & vbCrLf & "事業所を登録してから再度実行してください。"},
        {"E0020", "このアップデートは、お使いのパソコンには適用できません。"},
        {"E0030", "{0}（バージョン{1}）のアップデートはダウンロード済みです。" & vbCrLf & "次回起動時にアップデートが適用されます。"},
        {"E0031", "{0}のアップデートはダウンロード済みです。" & vbCrLf & "次回起動時にアップデートが適用されます。"},
        {"E0032", "地域生活支援事業単位数表マスタのアップデートはダウンロード済みです。" & vbCrLf & "次回起動時にアップデートが適用されます。"},
        {"E0040", "{0}の必須のアップデートが適用されていないため、請求情報を送信できません。" & vbCrLf & "システムを再起動してアップデートを適用してください。"},
        {"E0041", "{0}の必須のアップデートが適用されていないため、請求情報を送信できません。" & vbCrLf & "システムを再起動してアップデートを適用してください。"},
        {"E0042", "地域生活支援事業単位数表マスタの必須のアップデートが適用されていないため、請求情報を送信できません。" & vbCrLf & "システムを再起動してアップデートを適用してください。"},
        {"E0050", "以下のシステムが起動中のため、{1}のアップデートを行うことができません。" & vbCrLf & vbCrLf & "{0}" & vbCrLf & vbCrLf & "起動中のシステムを終了してから、再度実行してください。"},
        {"E0051", "以下のシステムが起動中のため、{1}のアップデートを行うことができません。" & vbCrLf & vbCrLf & "{0}" & vbCrLf & vbCrLf & "起動中のシステムを終了すると、アップデートが行われます。"}
    }

    Private lblMessage As New Label
    Private chkHide As New CheckBox
    Private cmdOk As New Button
    Private cmdCancel As New Button

    ''' <summary>
    ''' メッセージ画面を表示する
    ''' </summary>
    ''' <param name="id">メッセージID（Qn・Wnは［OK］［キャンセル］、それ以外は［OK］）</param>
    ''' <param name="args">メッセージの置換文字列</param>
    ''' <param name="showHideCheck">「今後このメッセージを表示しない」を表示する場合True</param>
    ''' <param name="hide">「今後このメッセージを表示しない」のチェック状態</param>
    ''' <returns>押されたボタン</returns>
    Public Shared Function gfnShowWindow(ByVal id As String, Optional ByVal args As String() = Nothing,
                                         Optional ByVal showHideCheck As Boolean = False, Optional ByRef hide As Boolean = False) As MsgBoxResult
        ' Using disposes the form after ShowDialog returns, because a form shown modally is not
        ' disposed when it closes.
        Using frm As New frmMessage
            ' The title bar shows the raw message ID.
            frm.Text = id
            ' An ID that is not in the table throws KeyNotFoundException. Fewer arguments than the
            ' highest placeholder needs throws FormatException. Nothing becomes an empty array,
            ' which only suits IDs with no placeholders. For example, I0070 with {"X"} gives
            ' "Xは最新の状態です。".
            frm.lblMessage.Text = String.Format(pdicMessage(id), If(args, New String() {}))
            frm.chkHide.Visible = showHideCheck
            ' Only IDs that start with Q or W show キャンセル. All other IDs show OK alone.
            frm.cmdCancel.Visible = id.StartsWith("Q") OrElse id.StartsWith("W")
            Dim result As DialogResult = frm.ShowDialog()
            ' When the checkbox was not shown, hide is always set to False.
            hide = showHideCheck AndAlso frm.chkHide.Checked
            ' Every result other than OK becomes Cancel, including closing the window from the
            ' title bar.
            Return If(result = DialogResult.OK, MsgBoxResult.Ok, MsgBoxResult.Cancel)
        End Using
    End Function

    ''' <summary>
    ''' The constructor is private, so instances come only from gfnShowWindow.
    ''' </summary>
    Private Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.Padding = New Padding(12)
        ' The top-down panel stacks the message, the checkbox and the button row. Hidden controls
        ' are skipped by the flow layout, so they leave no gap.
        Dim pnl As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Location = New Point(12, 12)}
        lblMessage.AutoSize = True
        chkHide.AutoSize = True
        chkHide.Text = "今後このメッセージを表示しない"
        cmdOk.Text = "OK"
        cmdOk.DialogResult = DialogResult.OK
        cmdCancel.Text = "キャンセル"
        cmdCancel.DialogResult = DialogResult.Cancel
        Dim pnlButton As New FlowLayoutPanel With {.AutoSize = True}
        pnlButton.Controls.AddRange(New Control() {cmdOk, cmdCancel})
        pnl.Controls.AddRange(New Control() {lblMessage, chkHide, pnlButton})
        Me.Controls.Add(pnl)
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdCancel
    End Sub

End Class
