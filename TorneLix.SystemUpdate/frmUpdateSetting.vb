''' <summary>
''' Dialog for choosing between automatic and manual update checking. Load shows
''' UpdateManager.UpdateKbn on two radio buttons. The confirm button writes the choice back to
''' UpdateKbn and calls the settings write before closing. gfnShowWindow shows the dialog modally
''' and disposes it afterward, and Load also rescales fonts on screens whose DPI is not 96.
''' </summary>
Friend Class frmUpdateSetting

    ''' <summary>
    ''' Loadイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmUpdateSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '画面初期化
        rdoAuto.Checked = False
        ' Both radios are cleared first, so a value other than the three handled cases leaves
        ' neither selected and cmdEnter will then ask for a choice.
        rdoManual.Checked = False
        cmdClose.Enabled = True
        lblMessage.Visible = False

        Select Case UpdateManager.UpdateKbn
            Case PCintAutoUpdateKbn_None '自動更新区分が-1（共有フォルダにアップデートファイル仮消し中ファイル作成：自動起動OFF中）
                ' Neither radio is checked in this state, so confirming requires picking one.
                cmdClose.Enabled = False
                lblMessage.Visible = True
            Case PCintAutoUpdateKbn_Auto '自動更新区分が1（自動）
                rdoAuto.Checked = True
            Case PCintAutoUpdateKbn_Manual '自動更新区分が2（手動）
                rdoManual.Checked = True
        End Select

        'DPI対応
        Dim gr = Graphics.FromHwnd(Me.Handle)
        ' Fonts are scaled by 96 divided by the horizontal DPI. At 120 DPI the ratio is 0.8 and a
        ' 10 pt font becomes 8 pt, while at exactly 96 nothing changes.
        If gr.DpiX <> 96 Then
            psbAdjustFontSize(Me, 96 / gr.DpiX)
        End If
        gr.Dispose()
    End Sub

    ''' <summary>
    ''' ラジオボタンのキー押下イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoAuto_MoveEnter(sender As Object, e As KeyPressEventArgs) Handles rdoManual.KeyPress, rdoAuto.KeyPress

        'Enterフォーカス
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Enter on either radio only moves focus to the confirm button; it does not click it.
            cmdEnter.Focus()
        End If

    End Sub


    ''' <summary>
    ''' 確定ボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdEnter_Click(sender As Object, e As EventArgs) Handles cmdEnter.Click
        ' Starting at the None value lets that constant mean "no selection" for the check below.
        Dim lintUpdateKbn As Integer = PCintAutoUpdateKbn_None

        '入力チェック
        If rdoAuto.Checked Then
            lintUpdateKbn = PCintAutoUpdateKbn_Auto '自動更新区分：自動
        ElseIf rdoManual.Checked Then
            lintUpdateKbn = PCintAutoUpdateKbn_Manual '自動更新区分：手動
        End If

        If lintUpdateKbn = PCintAutoUpdateKbn_None Then
            MsgBox("自動でアップデートを確認する、または手動でアップデートを確認するのいずれかを選択してください。", MsgBoxStyle.Critical, "注意")
            Exit Sub
        End If

        ' The value is assigned before the write call so that call can store the chosen setting.
        UpdateManager.UpdateKbn = lintUpdateKbn

        'アップデート設定ファイルを書き込む
        UpdateManager.psbUpdateSettingToXmlWrite()

        Me.Close()
    End Sub

    ''' <summary>
    ''' 閉じるボタンクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 自動アップデート設定画面を表示する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function gfnShowWindow() As Boolean

        Dim FORM As New frmUpdateSetting

        ' ShowDialog blocks until the form closes, after which the form is disposed. The function
        ' returns True whether the user confirmed or just closed.
        FORM.ShowDialog()
        FORM.Dispose()

        gfnShowWindow = True

    End Function

    ''' <summary>
    ''' F4キー押下時にF4と認識させる
    ''' </summary>
    ''' <param name="m"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        Const WM_SYSKEYDOWN As Int32 = &H104
        Const VK_F4 As Int32 = &H73
        ' Alt+F4 arrives as WM_SYSKEYDOWN with F4 in WParam. Returning True marks it handled so it
        ' is not passed on, while every other message takes the base path.
        If m.Msg = WM_SYSKEYDOWN Then
            If m.WParam.ToInt32 = VK_F4 Then
                Return True
            End If
        End If
        Return MyBase.ProcessKeyPreview(m)
    End Function

    ''' <summary>
    ''' コンテナ内のコントロールのフォントサイズを調整する
    ''' </summary>
    ''' <param name="aobjContainer"></param>
    ''' <param name="adblRatio"></param>
    ''' <remarks></remarks>
    Private Sub psbAdjustFontSize(aobjContainer As Control, adblRatio As Double)
        ' Recurses through every nested container, rescaling children before their parent's own
        ' font is replaced. Each font keeps its name and style, and only the size is multiplied.
        For Each wobjControl As Control In aobjContainer.Controls
            If wobjControl.HasChildren Then
                psbAdjustFontSize(wobjControl, adblRatio)
            End If
            wobjControl.Font = New Font(wobjControl.Font.Name, CSng(wobjControl.Font.Size * adblRatio), wobjControl.Font.Style)
        Next
    End Sub
End Class
