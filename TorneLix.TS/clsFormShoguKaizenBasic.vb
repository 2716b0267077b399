' Shows, for one office, whether each service-type control on the form has a filed record that is
' in effect at a base year/month entered in Japanese era, and opens a detail maintenance dialog
' for one service type. Load copies the office properties into labels, sets the base year/month to
' today capped at 2012-03-31, then runs the display routine. That routine validates the base month
' and queries M03 for each visible service-type control to set its Mode. The two year/month boxes
' are kept to digits while typing and blanked on Leave when out of range. The Validating handler,
' pfnIsValidating and the key handlers share the Shift+Tab flag, the remembered values and the
' error flag, and closing the detail dialog re-runs the display routine.
#Region " Option "
Option Strict On
#End Region

Imports System.ComponentModel
Imports System.Text

<ToolboxItem(True)> _
Public Class clsFormShoguKaizenBasic
    Inherits clsUserControlBase

    ''' <summary>
    ''' Backing field for JigyoushoNo, which must be set before Load, since Load copies it into
    ''' lblJgsNo and the detail dialog later reads the office number back from that label rather
    ''' than from this field.
    ''' </summary>
    Private _jigyoushoNo As String
    Private _jigyoushoMeisho As String

    Public Property JigyoushoNo() As String
        Get
            Return Me._jigyoushoNo
        End Get
        Set(ByVal value As String)
            Me._jigyoushoNo = value
        End Set
    End Property

    Public Property JigyoushoMeisho() As String
        Get
            Return Me._jigyoushoMeisho
        End Get
        Set(ByVal value As String)
            Me._jigyoushoMeisho = value
        End Set
    End Property

    ''' <summary>
    ''' ShiftTab判定用
    ''' </summary>
    ''' <remarks></remarks>
    Private pblnShiftTabInKijunYear As Boolean = False

    ''' <summary>
    ''' バリデートが入ったときの値を保持するコレクション
    ''' </summary>
    ''' <remarks></remarks>
    Private pstrItemTempList As New List(Of String)

    ''' <summary>
    ''' 基準年月のバリデートエラーが発生したかの判定用変数
    ''' </summary>
    ''' <remarks></remarks>
    Private pblnKijunNengetsuInputError As Boolean = False

    ''' <summary>
    ''' Runs the same check-and-display routine as the display button, so every status is set once
    ''' on first show, after the base year/month has been filled and capped.
    ''' </summary>
    Private Sub clsFormShoguKaizenBasic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblJgsNo.Text = Me.JigyoushoNo
        lblJgsNamJ.Text = Me.JigyoushoMeisho

        ' 現在日時の取得
        Dim strToday As String = If(Now.ToString("yyyyMMdd") > "20120331", "20120331", Now.ToString("yyyyMMdd")) ' 元号欄は平成のため、上限(平成24年3月)を超える今日は上限とする

        ' 和暦年月設定
        txtYear.Text = clsDate.ConvertToWarekiYear(strToday)
        txtMonth.Text = clsDate.ConvertToWarekiMonth(strToday)

        ' The cap is applied again after conversion, so an era year/month that still parses to a
        ' day after 2012-03-31 is reset to the limit.
        Me.psbLimitKijunNengetsu()

        Dim intSvJigyousyoNo As Integer = CInt(Me.JigyoushoNo.Substring(2, 1))

        ' 初期表示
        Me.ClsShoguKaizen_HyoujiButtonClick(Me.cmdHyouji, e)

    End Sub

    ''' <summary>
    ''' Shift+Tab is recorded here, before focus moves, because pfnIsValidating needs to know it
    ''' when focus lands on cmdBack.
    ''' </summary>
    Private Sub txtYear_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtYear.PreviewKeyDown
        If e.KeyCode = Keys.Tab AndAlso e.Shift Then
            Me.pblnShiftTabInKijunYear = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the flag once the key is released, so only the Shift+Tab keystroke that is moving
    ''' focus counts.
    ''' </summary>
    Private Sub txtYear_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYear.KeyUp
        Me.pblnShiftTabInKijunYear = False
    End Sub

    Private Sub txtKijunNengetsu_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtMonth.Validating, txtYear.Validating
        ' Validation runs only when the year is editable and pfnIsValidating allows it. On failure
        ' the error flag is set after pfnIsValidating has reset it, so an unchanged retry is
        ' skipped; e.Cancel is left untouched and focus is moved back instead.
        If Not Me.txtYear.ReadOnly AndAlso Me.pfnIsValidating() AndAlso Not Me.pfnCheckKijunbi(CheckType.Input) Then ' CheckType:入力時チェック
            Me.pblnKijunNengetsuInputError = True
            Me.txtYear.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Leave時空文字でない場合1より小さいと空文字にする
    ''' </summary>
    Private Sub txtKijunbiYear_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYear.Leave
        ' The empty check comes first, so CInt is never given an empty string; TextChanged has
        ' already left only digits.
        If Me.txtYear.Text.Equals(String.Empty) Then
            Return
        End If

        If CInt(Me.txtYear.Text) < 1 Then
            Me.txtYear.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Leave時空文字でない場合1より小さいと空文字にする
    ''' </summary>
    Private Sub txtKijunbiMonth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonth.Leave
        If Me.txtMonth.Text.Equals(String.Empty) Then
            Return
        End If

        ' Valid months are 1 to 12, so for example "0" or "13" is blanked, while "12" stays.
        If CInt(Me.txtMonth.Text) < 1 OrElse CInt(Me.txtMonth.Text) > 12 Then
            Me.txtMonth.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' 元号・年月に数字以外が入力されている場合、空文字にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Kijunbi_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYear.TextChanged, txtMonth.TextChanged
        ' Setting Text below raises this handler again. The second pass finds only digits, the
        ' lengths match and it returns, which ends the recursion.
        Dim control As clsTextBoxBase = CType(sender, clsTextBoxBase)
        Dim builder As StringBuilder = New StringBuilder(control.Text.Length)

        For Each c As Char In control.Text
            If Char.IsDigit(c) Then
                builder.Append(c)
            End If
        Next

        ' Example: "2a4" has length 3 but builds "24" of length 2, so the text is replaced; "24"
        ' matches and nothing changes.
        If control.TextLength = builder.Length Then
            Return
        End If

        ' The caret and selection are saved before Text is replaced and restored afterwards, so
        ' removing a stray character does not move the cursor to the start.
        Dim selectionStart As Integer = control.SelectionStart
        Dim selectionLength As Integer = control.SelectionLength
        control.Text = builder.ToString()

        If selectionStart >= 0 And selectionLength >= 0 Then
            control.SelectionStart = selectionStart
            control.SelectionLength = selectionLength
        End If

    End Sub

    ''' <summary>
    ''' 処遇入力可能画面
    ''' </summary>
    ''' <remarks>イベントはTSMainにて作成</remarks>
    Public Sub ClsShoguKaizen_HyoujiButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHyouji.Click
        ' 元号(年)のチェック
        If Not Me.pfnCheckKijunbi(CheckType.Execute) Then ' CheckType:実行時チェック
            ' Focus returns to the year box and no status is changed, so the controls keep their
            ' previous Modes.
            Me.txtYear.Focus()
            Exit Sub
        End If

        ' The day is not given, so only the year and month of the parsed date are used. The date
        ' is reduced to "yyyyMM", for example 201203, to compare with the M03 start-month column.
        Dim dtKijunbi As Date = clsDate.ParseWareki(Me.lblNengou.Text + Me.txtYear.Text + Me.lblYear.Text + Me.txtMonth.Text + Me.lblMonth.Text)
        Dim strKijunbi As String = dtKijunbi.ToString("yyyyMM")

        Dim RecordCount As Integer = 0

        Dim M03TableAdapter As New TorneLix.TS.dstMasterTableAdapters.clsM03TableAdapter
        Dim dstM03 As New dstMaster

        Dim strTekiyouKaishiNengetsu As String = dstM03.M03.TekiyouKaishiNengetsuColumn.ColumnName
        Dim strKoufuJyoutai As String = dstM03.M03.KoufuJyoutaiColumn.ColumnName

        ' Each service-type control on this control is handled on its own, reusing the same
        ' adapter and table for every query.
        For Each ctlServiceShurui As clsServiceShurui In clsControl.gfnGetControls(Of clsServiceShurui)(Me)

            ' モードがない項目(Mukou,Hihyouji)は処理を行わない
            ' 親コントロールが非表示の場合も処理を行わない
            If ctlServiceShurui.Mode = Mode.Mukou OrElse ctlServiceShurui.Mode = Mode.Hihyouji OrElse Not ctlServiceShurui.Parent.Visible Then Continue For

            If ctlServiceShurui.ServiceMode = ServiceMode.J_Mukou Then
                ' 事業所番号・サービス種類(Ｊ)
                RecordCount = M03TableAdapter.FillBySearchKey(dstM03.M03, Me.JigyoushoNo, CType(ctlServiceShurui.ServiceShuruiJ, Integer).ToString())
            ElseIf ctlServiceShurui.ServiceMode = ServiceMode.K Then
                ' 事業所番号・サービス種類(Ｋ)
                RecordCount = M03TableAdapter.FillBySearchKey(dstM03.M03, Me.JigyoushoNo, CType(ctlServiceShurui.ServiceShuruiK, Integer).ToString())
            End If


            ' 検索データがない場合
            If RecordCount = 0 Then
                ' With no M03 rows for this office and service type, the control is marked as
                ' having no record at all.
                ctlServiceShurui.Mode = Mode.NashiAndRecordNashi
                Continue For
            End If

            ' 検索データはあるが、基準日に該当する画面入力がない場合
            If dstM03.M03.Select(strTekiyouKaishiNengetsu + " <= " + strKijunbi).Length = 0 Then
                ' There are rows, but none starts on or before the base month. The last-row check
                ' below also fails on an empty set and gives the same Mode.
                ctlServiceShurui.Mode = Mode.NashiAndRecordAri
            End If

            ' データ(基準日に該当する)はあるが、最終レコードが「届出済み」でない場合
            Dim dvM03 As DataView = dstM03.M03.DefaultView
            dvM03.RowFilter = strTekiyouKaishiNengetsu + " <= " + strKijunbi
            If dvM03.ToTable.Select(strTekiyouKaishiNengetsu + " = MAX(" + strTekiyouKaishiNengetsu + ") and " + strKoufuJyoutai + " = '" + clsLabeledEnumAttribute.GetLabel(KoufuJoutai.Todokedesumi) + "'").Length <> 1 Then
                ctlServiceShurui.Mode = Mode.NashiAndRecordAri
                Continue For
            End If

            ' Reached only when the latest effective row is filed, so the control is shown as
            ' having data.
            ctlServiceShurui.Mode = Mode.Ari
        Next

    End Sub

    Private Sub ClsShoguKaizen_DetailButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClsShoguKaizenJ.DetailButtonClick, ClsShoguKaizenK.DetailButtonClick

        ' The display routine runs when the dialog closes and needs a full year/month. A blank
        ' part is refilled with today, capped as in Load.
        If Me.txtYear.Text.Equals(String.Empty) OrElse Me.txtMonth.Text.Equals(String.Empty) Then
            ' 現在日時の取得
            Dim strToday As String = If(Now.ToString("yyyyMMdd") > "20120331", "20120331", Now.ToString("yyyyMMdd")) ' 元号欄は平成のため、上限(平成24年3月)を超える今日は上限とする

            ' 和暦年月設定
            txtYear.Text = clsDate.ConvertToWarekiYear(strToday)
            txtMonth.Text = clsDate.ConvertToWarekiMonth(strToday)
        End If

        Me.psbLimitKijunNengetsu()

        ' The event's sender is treated as the clsServiceShurui whose button was pressed. Its
        ' ServiceMode decides whether the J or the K service type is passed to the detail control.
        Dim ctlServiceShurui As clsServiceShurui = CType(sender, clsServiceShurui)

        ' 詳細保守画面
        Dim frmDetail As New frmChildFormBase(CType(Me.ParentForm, frmChildFormBase).ApplicationVersion)
        frmDetail.WindowTitle = "処遇改善情報保守"
        ' When the dialog closes, the statuses are recomputed, so changes made in the detail
        ' screen show up straight away.
        AddHandler frmDetail.FormClosed, AddressOf ClsShoguKaizen_HyoujiButtonClick
        Dim clsShoguKaizenDetail As New clsFormShoguKaizenDetail
        clsShoguKaizenDetail.JigyoushoNo = lblJgsNo.Text
        clsShoguKaizenDetail.JigyoushoMeisho = lblJgsNamJ.Text

        If ctlServiceShurui.ServiceMode = ServiceMode.J_Mukou Then
            clsShoguKaizenDetail.ServiceShuruiJ = ctlServiceShurui.ServiceShuruiJ
            clsShoguKaizenDetail.ServiceShuruiMeisho = clsLabeledEnumAttribute.GetLabel2(ctlServiceShurui.ServiceShuruiJ)
        ElseIf ctlServiceShurui.ServiceMode = ServiceMode.K Then
            clsShoguKaizenDetail.ServiceShuruiK = ctlServiceShurui.ServiceShuruiK
            clsShoguKaizenDetail.ServiceShuruiMeisho = clsLabeledEnumAttribute.GetLabel2(ctlServiceShurui.ServiceShuruiK)
        End If

        frmDetail.pnlHome.Controls.Add(clsShoguKaizenDetail)
        ' The dialog height is the detail control's height plus 100. Its maximum width is taken
        ' from the parent form.
        Dim intHeight = clsShoguKaizenDetail.Height + 100
        frmDetail.MaximumSize = New System.Drawing.Size(Me.ParentForm.MaximumSize.Width, intHeight)
        frmDetail.Height = intHeight
        frmDetail.Owner = Me.ParentForm

        ' ShowDialog blocks until the detail form closes; the FormClosed handler has already
        ' refreshed the statuses before Dispose runs.
        frmDetail.ShowDialog()
        frmDetail.Dispose()
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        Me.ParentForm.Close()

    End Sub

    ''' <summary>
    ''' バリデート処理を行うかを調べる
    ''' </summary>
    ''' <remarks>文字入力によるバリデートのみ行う</remarks>
    Private Function pfnIsValidating() As Boolean

        ' 基準年月(年・月)間の移動ではバリデートしない
        If Me.ActiveControl Is Me.txtYear OrElse Me.ActiveControl Is Me.txtMonth Then
            ' Moving between year and month returns here, before the Try, so the remembered values
            ' and the error flag are left as they were.
            Return False
        End If

        Try
            If String.IsNullOrEmpty(Me.txtYear.Text) OrElse String.IsNullOrEmpty(Me.txtMonth.Text) Then
                Return False
            End If

            ' アクティブコントロールがない、もしくはキャンセルなどのボタンの場合はバリデートしない
            If Me.ActiveControl Is Nothing _
            OrElse Me.ActiveControl Is Me.ClsShoguKaizenJ _
            OrElse Me.ActiveControl Is Me.ClsShoguKaizenK _
            OrElse (Me.ActiveControl Is Me.cmdBack AndAlso Not pblnShiftTabInKijunYear) Then

                Return False
            End If

            ' 年月に入力値が無く、エラーになっている場合にValidationを止めるため
            ' 無駄なメッセージ表示と処理待ちを減らすため
            If Me.pstrItemTempList.Count = 2 _
            AndAlso Me.pstrItemTempList(0).Equals(Me.txtYear.Text) _
            AndAlso Me.pstrItemTempList(1).Equals(Me.txtMonth.Text) _
            AndAlso Me.pblnKijunNengetsuInputError Then

                Return False
            End If

        Finally
            ' The Finally runs on every return inside the Try. It always stores the current year
            ' and month and clears the error flag, so the Validating handler must set the flag
            ' after this call.
            Me.pstrItemTempList.Clear()
            Me.pstrItemTempList.Add(Me.txtYear.Text)
            Me.pstrItemTempList.Add(Me.txtMonth.Text)
            Me.pblnKijunNengetsuInputError = False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' 画面上部の基準年月が適切な範囲内かをチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckKijunbi(ByVal aintChekType As CheckType) As Boolean

        ' Each failed check shows a message, moves focus to the offending box and stops, so only
        ' one message is shown per check.
        If Not clsValidate.gfnChkEmpty(Me.txtYear.Text, False) Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.MS00032)
            Me.txtYear.Focus()
            Return False
        End If
        If Not clsValidate.gfnChkEmpty(Me.txtMonth.Text, False) Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.MS00032)
            Me.txtMonth.Focus()
            Return False
        End If

        ' Day 10 is appended to make a full Japanese date for validation. Only the year and month
        ' come from the user.
        Dim strKijunbi As String = Me.lblNengou.Text + Me.txtYear.Text + Me.lblYear.Text + Me.txtMonth.Text + Me.lblMonth.Text + "10日"

        If Not clsValidate.gfnChkDateJpn(strKijunbi) Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.MS00032)
            Me.txtYear.Focus()
            Return False
        End If

        ' Dates are compared as fixed-width "yyyyMMdd" strings. Example: 20120410 compares above
        ' "20120331" and is rejected; 20120310 passes.
        If 0 < clsDate.ParseWareki(strKijunbi).ToString("yyyyMMdd").CompareTo("20120331") Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.MS00034, New String(2) {"基準年月", "平成24年03月", Nothing})
            Me.txtYear.Focus()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' 起動時に選択すると如月(H24年3月)より前のレコードを表示させるための処理
    ''' 必ず呼び出しに和暦がいる事を忘れずに
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbLimitKijunNengetsu()
        Dim dtTemp As DateTime
        ' The date is built from the current era label and text boxes with day 01, so both boxes
        ' must already hold a year and month that can be parsed.
        dtTemp = clsDate.ParseWarekiByValues(lblNengou.Text, txtYear.Text, txtMonth.Text, "01")
        Dim tempday As String = dtTemp.ToString("yyyyMMdd")
        '上限(平成24年3月)を超える場合
        If "20120331".CompareTo(tempday) < 0 Then
            ' Example: an input that parses to 20120401 is later than 20120331, so both boxes are
            ' rewritten with the year and month of the limit date.
            txtYear.Text = clsDate.ConvertToWarekiYear("20120331")
            txtMonth.Text = clsDate.ConvertToWarekiMonth("20120331")
        End If
    End Sub

End Class
