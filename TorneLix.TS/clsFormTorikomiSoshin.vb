Imports System.Security.Cryptography

''' <summary>
''' 請求情報取込/送信画面。ログイン中の事業所の請求年月・請求先・取込ファイルを指定して請求情報を取り込み、
''' 検証（frmTorikomiProgress）の結果により取込エラーリストまたは送信確認画面を表示します。
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class clsFormTorikomiSoshin
    Implements impFormControl

    ''' <summary>戻るボタン押下（戻るボタンはこのイベントを受ける画面でだけ表示します）</summary>
    Public Event BackButtonClick(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Backing field for ApplicationMode. It stays TS until a caller assigns the property.
    ''' </summary>
    Private pApplicationMode As ApplicationMode = ApplicationMode.TS
    ''' <summary>
    ''' Read from the INI setting when the control is created. A caller may change it through
    ''' DairininMode before gsbInit runs, and gsbInit and the 取込 flow read it only through that
    ''' property.
    ''' </summary>
    Private pblnDairininMode As Boolean = clsINIFile.gfnIsDairininMode()
    ''' <summary>
    ''' Replaced on every 取込 click by freshly built send data. The same object is then handed to
    ''' whichever child panel is shown.
    ''' </summary>
    Private pSoshinInfo As clsSendData = Nothing
    ''' <summary>
    ''' Initializing the field does not move pnlAction. The designer layout stands until the
    ''' ButtonPosition property is assigned.
    ''' </summary>
    Private pButtonPosition As ButtonPosition = TorneLix.TS.ButtonPosition.Right

    ''' <summary>
    ''' 初期処理：事業所・代理人・請求年月・請求先・取込ファイルを表示します。
    ''' </summary>
    Public Sub gsbInit() Implements impFormControl.gsbInit
        '事業所情報取得
        If M01TableAdapter.FillByKey(dstMaster.M01, clsTSLoginData.LoginJigyoshoNo) <> 1 Then
            ' FillByKey must return exactly one row for the logged-in office. Zero rows, or more
            ' than one, raise clsOpenFormException naming the maintenance screen to open.
            Throw New clsOpenFormException(clsMessage.gfnGetErrorMessage(ErrorMessage.MSG051E, New String() {"事業所情報"}), "事業所情報保守")
        End If
        ' 請求先 and the file-slot setup below are both derived from this label's office number.
        ' pfnCreateSoshinInfo later reads the same M01 row again, so the table must stay filled.
        lblJigyoshoNo.Text = dstMaster.M01(0)("JigyoshoNo").ToString
        lblJigyoshoName.Text = dstMaster.M01(0).MeishoKanji

        '代理人（代理人モードのみ表示。代理人がいなければ代理人情報保守を開く）
        pnlDairinin.Visible = DairininMode
        ' Cleared in both modes, so pfnCreateSoshinInfo copies an empty 代理人 name when 代理人 mode is
        ' off.
        lblDairininName.Text = String.Empty
        If DairininMode Then
            ' Any non-zero row count is accepted, and the first row supplies the name.
            If M02TableAdapter.FillByKey(dstMaster.M02) = 0 Then
                Throw New clsOpenFormException(clsMessage.gfnGetErrorMessage(ErrorMessage.S1CLM0028E, New String() {"代理人情報"}), "代理人情報保守")
            End If
            lblDairininName.Text = dstMaster.M02(0)("MeishoKanji").ToString
            ' pnlMove sits under the visible 代理人 panel, or moves up into its space when that panel
            ' is hidden, so no gap is left.
            pnlMove.Top = pnlDairinin.Bottom
        Else
            pnlMove.Top = pnlDairinin.Top
        End If

        '請求年月（当月）
        Dim strToday As String = Now.ToString("yyyyMMdd")
        ' Era, year and month all come from one snapshot of the clock, so they cannot disagree
        ' across a date change. The defaults are the current month.
        lblNengou.Text = clsDate.GetNengo(strToday)
        txtSeikyuYear.Text = clsDate.ConvertToWarekiYear(strToday)
        txtSeikyuMonth.Text = clsDate.ConvertToWarekiMonth(strToday)

        '請求先：基準該当事業所は都道府県を選び、それ以外は事業所番号の都道府県
        Dim strKenCode As String = clsTSUtil.GetKenCodeByJigyoshoNo(lblJigyoshoNo.Text)
        ' 基準該当 offices pick the prefecture from the combo; all other offices get a fixed label.
        ' pfnGetSeikyusakiCode reads whichever control is visible, so these Visible flags decide
        ' the code that is sent.
        Dim blnKijyunGaito As Boolean = clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(lblJigyoshoNo.Text)
        cmbSeikyusaki.Visible = blnKijyunGaito
        lblSeikyusaki.Visible = Not blnKijyunGaito
        ' The label is filled even when hidden, so it always holds the office's own prefecture
        ' code.
        lblSeikyusaki.Text = strKenCode
        If blnKijyunGaito Then
            ' Both the display and the value are the prefecture code, so cmbSeikyusaki.Text is the
            ' code itself, which pfnGetSeikyusakiCode relies on.
            Dim dv As DataView = clsTSUtil.CreateTodofukenDataTable().DefaultView
            dv.Sort = "TodofukenCode"
            cmbSeikyusaki.DataSource = dv
            cmbSeikyusaki.DisplayMember = "TodofukenCode"
            cmbSeikyusaki.ValueMember = "TodofukenCode"
            ' Preselects the office's own prefecture. The name is also set after this block, which
            ' covers the label-only case where no combo event fires.
            cmbSeikyusaki.SelectedValue = strKenCode
        End If
        psbSeikyusakiNameSetting()

        '取込ファイル（フォルダ設定の PathInfo から）
        ClsSelectWorkPath.gsbInit()
        ClsSelectWorkPath.gsbReadSetting()
        ' Runs after the saved folder settings are read, and passes the office kind derived from
        ' the office number.
        ClsSelectWorkPath.gsbSettingTorikomiSoshinForm(clsTSUtil.GetJigyoshoKubunByJigyoshoNo(lblJigyoshoNo.Text))
    End Sub

    ''' <summary>請求年月（年）にフォーカスします。</summary>
    Public Sub focusToSeikyuYear()
        txtSeikyuYear.Focus()
    End Sub

    Private Sub clsFormTorikomiSoshin_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' BackButtonClickEvent is Nothing when no handler is attached. A handler must be attached
        ' before Load, because this check runs only once.
        cmdBack.Visible = BackButtonClickEvent IsNot Nothing
    End Sub

    Private Sub cmdBack_Click(sender As Object, e As EventArgs) Handles cmdBack.Click
        RaiseEvent BackButtonClick(sender, e)
    End Sub

    Private Sub cmbSeikyusaki_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSeikyusaki.SelectedIndexChanged
        ' Keeps the 連合会 name in step with the chosen prefecture code.
        psbSeikyusakiNameSetting()
    End Sub

    ''' <summary>
    ''' 処遇改善情報：ログイン中の事業所の処遇改善情報（M03）画面を開きます。
    ''' </summary>
    Private Sub cmdShoguKaizen_Click(sender As Object, e As EventArgs) Handles cmdShoguKaizen.Click
        ' The 処遇改善 panel is hosted in a modal child form owned by the parent form, and that form
        ' is disposed after the dialog closes.
        Dim frmChild As New frmChildFormBase(clsVersion.gfnGetTSVersion())
        frmChild.WindowTitle = "処遇改善情報"
        Dim frmSubMenuPanel As New clsFormShoguKaizenBasic
        frmSubMenuPanel.JigyoushoNo = lblJigyoshoNo.Text
        frmSubMenuPanel.JigyoushoMeisho = lblJigyoshoName.Text
        '事業所のサービス（障害児支援はK、それ以外はJ）の一覧だけを表示する
        Dim blnK As Boolean = clsTSUtil.GetServiceByJigyoshoNo(lblJigyoshoNo.Text) = WorkMode.K
        frmSubMenuPanel.ClsShoguKaizenJ.Visible = Not blnK
        frmSubMenuPanel.ClsShoguKaizenK.Visible = blnK
        frmChild.pnlHome.Controls.Add(frmSubMenuPanel)
        ' The dialog height is the panel height plus a fixed 100. MaximumSize is pinned to it, so
        ' a 500-pixel panel gives a 600-pixel dialog that cannot be stretched taller.
        Dim intHeight As Integer = frmSubMenuPanel.Height + 100
        frmChild.MaximumSize = New Size(frmChild.MaximumSize.Width, intHeight)
        frmChild.Height = intHeight
        frmChild.Owner = Me.ParentForm
        frmChild.ShowDialog()
        frmChild.Dispose()
    End Sub

    ''' <summary>
    ''' 取込：入力を確認し、送信情報を作って検証を行い、エラーリストまたは送信確認画面を表示します。
    ''' </summary>
    Private Sub cmdTorikomi_Click(sender As Object, e As EventArgs) Handles cmdTorikomi.Click
        ' Each failed check has already shown its message and moved focus, so the click simply
        ' ends.
        If Not pfnCheckInput() Then
            Exit Sub
        End If

        ' File hashes are taken here, before validation. pfnCheckChangeSeikyuFile in clsSend
        ' compares against them to detect edits made afterwards.
        SoshinInfo = pfnCreateSoshinInfo()
        Dim errDataSet As New dstError
        Dim blnSendable As Boolean
        ' Validation runs inside the modal progress dialog, which fills errDataSet and sets
        ' blnSendable. An exception raised inside the dialog is kept in innerException and
        ' rethrown here once the dialog has closed.
        Using frmProgress As New frmTorikomiProgress(New clsValidateFile, errDataSet, SoshinInfo)
            frmProgress.ShowDialog(Me.ParentForm)
            If frmProgress.innerException IsNot Nothing Then
                Throw frmProgress.innerException
            End If
            blnSendable = frmProgress.blnSendable
        End Using

        Dim frmChild As New frmChildFormBase(clsVersion.gfnGetTSVersion())
        frmChild.WindowTitle = "請求情報取込/送信"
        Dim ctlPanel As UserControl
        ' Any error row, or a not-sendable result, leads to the error list. The sendable flag is
        ' passed on to that panel as SousinKahi.
        If errDataSet.Errors.Count > 0 OrElse Not blnSendable Then
            Dim frmErrorPanel As New clsFormTorikomiError
            frmErrorPanel.DataSetError = errDataSet
            frmErrorPanel.SoshinInfo = SoshinInfo
            frmErrorPanel.DairininMode = DairininMode
            frmErrorPanel.SousinKahi = blnSendable
            ctlPanel = frmErrorPanel
        Else
            '送信済みの請求情報を取得し、重複チェックで送信済み件数を設定する（取込エラーリストの送信と同じ）
            SoshinInfo.DuplicationCheckUserId = String.Empty
            ' Requests the sent history for the billing month, which is the first six characters
            ' (yyyyMM) of SeikyuDate, and for the chosen 請求先, with the user id cleared.
            Dim ds As DataSet = New clsDenshiSeikyuRenkei().gfnTenkenJohoShutoku(SoshinInfo.JigyoshoNo, DairininMode, SoshinInfo.SeikyuDate.Substring(0, 6), SoshinInfo.KokuhoRengokaiCode, String.Empty, SoshinInfo.DuplicationCheckUserId)
            ' KekkaCode is taken from the first row of the first table only when that column
            ' exists. Otherwise it stays empty, and an empty code falls through to the duplicate
            ' check.
            Dim strKekkaCode As String = If(ds IsNot Nothing AndAlso ds.Tables(0).Columns.Contains("KekkaCode"), ds.Tables(0).Rows(0)("KekkaCode").ToString, String.Empty)
            ' A Nothing result or code 0002 ends the click without showing a panel; the child
            ' form, not yet shown, is disposed.
            If ds Is Nothing OrElse strKekkaCode = "0002" Then
                frmChild.Dispose()
                Exit Sub
            ElseIf strKekkaCode <> "0001" Then
                ' Code 0001 skips this call. Any other code resets every SentCount, then counts
                ' matching sent records per duplication key and stores up to three of the newest
                ' arrival numbers in SoshinInfo.
                Call New clsSend().gsbDuplicateCheck(SoshinInfo, ds)
            End If
            Dim frmKakuninPanel As New clsFormSoshinKakunin
            frmKakuninPanel.DairininMode = DairininMode
            frmKakuninPanel.SoshinInfo = SoshinInfo
            ' The confirmation panel is always given SEIKYU, whatever this control's own
            ' ApplicationMode is.
            frmKakuninPanel.ApplicationMode = ApplicationMode.SEIKYU
            ctlPanel = frmKakuninPanel
        End If
        frmChild.pnlHome.Controls.Add(ctlPanel)
        ' The child height is the panel height plus a fixed 76 plus the form's OverFormHeight.
        ' Pinning MaximumSize to that value stops vertical stretching beyond the content.
        Dim intHeight As Integer = ctlPanel.Height + 76 + frmChild.OverFormHeight
        frmChild.MaximumSize = New Size(frmChild.MaximumSize.Width, intHeight)
        frmChild.Height = intHeight
        frmChild.Owner = Me.ParentForm
        frmChild.ShowDialog()
    End Sub

    ''' <summary>
    ''' 入力チェック：請求年月（必須・実在する年月）、請求先、取込ファイル（1つ以上、パスの検証）
    ''' </summary>
    Private Function pfnCheckInput() As Boolean
        ' The first empty era field is reported by its caption and receives focus.
        For Each txt As clsTextBoxBase In New clsTextBoxBase() {txtSeikyuYear, txtSeikyuMonth}
            If Not clsValidate.gfnChkEmpty(txt.Text, False) Then
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.E5311, txt.CaptionText)
                txt.Focus()
                Return False
            End If
        Next
        ' OrElse stops at the first failing test, so CInt never sees non-numeric text. A month of
        ' "13" fails the range test before parsing is tried, and a date that does not parse yields
        ' Date.MinValue.
        If Not IsNumeric(txtSeikyuMonth.Text) OrElse CInt(txtSeikyuMonth.Text) < 1 OrElse CInt(txtSeikyuMonth.Text) > 12 _
            OrElse clsDate.ParseWarekiByValues(lblNengou.Text, txtSeikyuYear.Text, txtSeikyuMonth.Text) = Date.MinValue Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E5313)
            txtSeikyuYear.Focus()
            Return False
        End If
        ' Only checked while the combo is visible; in the label case a code is always present.
        If cmbSeikyusaki.Visible AndAlso cmbSeikyusaki.SelectedIndex < 0 Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.actionRequiredOne, cmbSeikyusaki.CaptionText)
            cmbSeikyusaki.Focus()
            Return False
        End If
        ' At least one enabled, checked slot with a path is required. If none qualifies, focus
        ' goes to the first slot.
        If pfnGetSelectPaths().Count = 0 Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.actionRequiredOne, "取込ファイル")
            ClsSelectWorkPath.ClsSelectPath1.FocusToTextBox()
            Return False
        End If
        ' The work-path control's own validation becomes the overall result.
        Return ClsSelectWorkPath.gfnValidateSelectedPath()
    End Function

    ''' <summary>チェックされ、パスの入った取込ファイル欄</summary>
    Private Function pfnGetSelectPaths() As List(Of clsSelectPath)
        Dim lst As New List(Of clsSelectPath)
        ' The slots are scanned in order 1 to 4. That order becomes the order of SeikyuFileArray,
        ' and so the attachment numbering in clsSend.
        For Each ctl As clsSelectPath In New clsSelectPath() {ClsSelectWorkPath.ClsSelectPath1, ClsSelectWorkPath.ClsSelectPath2, ClsSelectWorkPath.ClsSelectPath3, ClsSelectWorkPath.ClsSelectPath4}
            ' A disabled or unchecked slot is skipped even when it holds a path.
            If ctl.Enabled AndAlso ctl.Checked AndAlso Not String.IsNullOrEmpty(ctl.Path) Then
                lst.Add(ctl)
            End If
        Next
        Return lst
    End Function

    ''' <summary>
    ''' 画面の内容から送信情報を作ります。ファイルのハッシュは送信前の変更検知に使われます。
    ''' </summary>
    Private Function pfnCreateSoshinInfo() As clsSendData
        Dim oInfo As New clsSendData
        ' Reads the row loaded by gsbInit, so gsbInit must have run first.
        Dim rowM01 As dstMaster.M01Row = dstMaster.M01(0)
        oInfo.JigyoshoNo = rowM01("JigyoshoNo").ToString
        oInfo.JigyoshoName = rowM01.MeishoKanji
        oInfo.DairininFlag = DairininMode
        oInfo.DairininName = lblDairininName.Text
        ' Stored as yyyyMMdd text. clsSend takes the first six characters as the billing month and
        ' the first eight as year, month and day.
        oInfo.SeikyuDate = clsDate.ParseWarekiByValues(lblNengou.Text, txtSeikyuYear.Text, txtSeikyuMonth.Text).ToString("yyyyMMdd")
        ' Taken from the combo text or the label, whichever is visible.
        oInfo.KokuhoRengokaiCode = pfnGetSeikyusakiCode()
        oInfo.KokuhoRengokaiName = lblSeikyusakiName.Text
        oInfo.Version = clsVersion.gfnGetTSVersion()
        ' Sends from this screen are always marked Real.
        oInfo.Kubun = SoshinKubun.Real

        Dim master As New clsSendData.MasterInfo
        master.JigyoshoNo = oInfo.JigyoshoNo
        master.MeishoKana = rowM01("MeishoKana").ToString
        master.MeishoKanji = rowM01.MeishoKanji
        master.YubinBango = rowM01("YubinBango").ToString
        master.JushoKana = rowM01("JushoKana").ToString
        master.JushoKanji = rowM01("JushoKanji").ToString
        master.Denwa = rowM01("Denwa").ToString
        master.Fax = rowM01("Fax").ToString
        master.DaihyoshaSimeiKana = rowM01("DaihyoshaSimeiKana").ToString
        master.DaihyoshaSimeiKanji = rowM01("DaihyoshaSimeiKanji").ToString
        master.DaihyoshaShokumei = rowM01("DaihyoshaShokumei").ToString
        master.Mail = rowM01("Mail").ToString
        oInfo.MasterData = master

        Dim lstFile As New List(Of clsSendData.FileInfo)
        For Each ctl As clsSelectPath In pfnGetSelectPaths()
            Dim oFile As New clsSendData.FileInfo
            oFile.FileType = ctl.DataType
            oFile.FilePath = ctl.Path
            ' Each file is opened read-only and hashed with SHA-256. The hash is kept as 64
            ' uppercase hex characters with no dashes, the same form pfnCheckChangeSeikyuFile
            ' compares. A file that cannot be opened throws here.
            Using objStream As New IO.FileStream(ctl.Path, IO.FileMode.Open, IO.FileAccess.Read)
                Using objSha256 As New SHA256CryptoServiceProvider
                    oFile.FileHash = BitConverter.ToString(objSha256.ComputeHash(objStream)).Replace("-", "")
                End Using
            End Using
            lstFile.Add(oFile)
        Next
        oInfo.SeikyuFileArray = lstFile.ToArray
        Return oInfo
    End Function

    Private Function pfnGetSeikyusakiCode() As String
        ' The combo text can be returned directly because it displays the prefecture code.
        If cmbSeikyusaki.Visible Then
            Return cmbSeikyusaki.Text
        End If
        Return lblSeikyusaki.Text
    End Function

    ''' <summary>請求先名設定</summary>
    Private Sub psbSeikyusakiNameSetting()
        ' The name is the prefecture name from the code, followed by the fixed 国民健康保険団体連合会 suffix.
        lblSeikyusakiName.Text = clsTSUtil.GetTodofukenNameByTodofukenCode(pfnGetSeikyusakiCode()) & "国民健康保険団体連合会"
    End Sub

#Region " プロパティー "
    Public Property Title As String Implements impFormControl.Title
        Get
            Return Me.lblTitle.Text
        End Get
        Set(ByVal value As String)
            Me.lblTitle.Text = value
        End Set
    End Property

    Public Property ApplicationMode As ApplicationMode
        Get
            Return pApplicationMode
        End Get
        Set(ByVal value As ApplicationMode)
            pApplicationMode = value
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the value. Changing it after gsbInit does not re-lay out or refill
    ''' the 代理人 panel.
    ''' </summary>
    Public Property DairininMode As Boolean
        Get
            Return pblnDairininMode
        End Get
        Set(ByVal value As Boolean)
            pblnDairininMode = value
        End Set
    End Property

    ''' <summary>直近の取込で作った送信情報</summary>
    Public Property SoshinInfo As clsSendData
        Get
            Return pSoshinInfo
        End Get
        Set(ByVal value As clsSendData)
            pSoshinInfo = value
        End Set
    End Property

    ''' <summary>取込ボタンの位置：Right はファイル欄の右下、Bottom は処遇改善ボタンの下</summary>
    Public Property ButtonPosition As ButtonPosition
        Get
            Return pButtonPosition
        End Get
        Set(value As ButtonPosition)
            pButtonPosition = value
            ' Bottom right-aligns the panel to the path control, 5 pixels below cmdShoguKaizen.
            ' Any other value places it 3 pixels below the path control.
            If value = TorneLix.TS.ButtonPosition.Bottom Then
                pnlAction.Location = New Point(ClsSelectWorkPath.Right - pnlAction.Width, cmdShoguKaizen.Bottom + 5)
            Else
                pnlAction.Location = New Point(ClsSelectWorkPath.Right - pnlAction.Width, ClsSelectWorkPath.Bottom + 3)
            End If
        End Set
    End Property
#End Region

End Class
