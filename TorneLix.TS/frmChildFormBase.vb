''' <summary>
''' Base form for the child windows: it shows the version and per-control hints in a status bar,
''' scales fonts and trims its width on load, and swallows Alt+F4. The constructor writes the
''' version label once; the Load handler then adjusts fonts for the screen DPI and narrows the form
''' to fit the first control in pnlHome. gsbSetStatusBarText and gsbResetStatusBarText have the
''' EventHandler signature so they can be attached to control events, and both write to the same
''' lblStatusIcon and lblStatusText pair, so the most recent call decides what is shown.
''' </summary>
Public Class frmChildFormBase

    ''' <summary>
    ''' 情報アイコン
    ''' </summary>
    Protected Friend pobjIconInformation As New System.Drawing.Icon(SystemIcons.Information, 1, 1)
    ''' <summary>
    ''' エラーアイコン
    ''' </summary>
    Protected Friend pobjIconError As New System.Drawing.Icon(SystemIcons.Error, 1, 1)

    ''' <summary>
    ''' Stays 0 unless the constructor finds a positive value.
    ''' </summary>
    Private pIntOverFormHeight As Integer = 0
    Public Property OverFormHeight As Integer
        Get
            Return pIntOverFormHeight
        End Get
        Set(value As Integer)
            pIntOverFormHeight = value
        End Set
    End Property

    ''' <summary>
    ''' The status bar shows the version passed in here, not the ApplicationVersion property.
    ''' </summary>
    Public Sub New(ByVal astrApplicationVersion As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' ステータスバーにバージョンを表示
        Me.lblStatusVersion.Text = "v" & astrApplicationVersion

        ' Extra height beyond the client area and a 31-pixel allowance; for example, Height 400
        ' and ClientSize.Height 360 give 9, which is stored. Zero or negative results leave the
        ' property at 0.
        Dim over As Integer = Me.Height - Me.ClientSize.Height - 31
        If over > 0 Then
            OverFormHeight = over
        End If
    End Sub

    ''' <summary>
    ''' Filled from clsVersion when the form is created; changing it later does not update
    ''' lblStatusVersion.
    ''' </summary>
    Private _ApplicationVersion As String = clsVersion.gfnGetTSVersion()

    Private Sub frmChildFormBase_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Font scaling is the inverse of the DPI ratio; at 120 DPI the factor is 96 / 120 = 0.8.
        ' At exactly 96 nothing is adjusted.
        Dim g As Graphics = Graphics.FromHwnd(Me.Handle)

        If g.DpiX <> 96.0F Then
            clsControl.gsbAdjustFontSize(Me, 96.0F / g.DpiX)
        End If
        ' The Graphics object is only needed for its DPI values, so it is released immediately.
        g.Dispose()

        ' With an empty pnlHome the size and position stay as the designer set them.
        If 0 < pnlHome.Controls.Count Then
            ' Horizontal slack between the panel and its first control, less the left padding and
            ' margin counted on both sides; for example, panel 800, control 700, padding 5, margin
            ' 3 gives 800 - 700 - 16 = 84.
            Dim zh = ((pnlHome.Width - pnlHome.Controls.Item(0).Width) - ((pnlHome.Padding.Left + pnlHome.Margin.Left) * 2))
            ' Both size limits shrink by the same slack, so the form cannot grow back to the wider
            ' design width.
            Me.MaximumSize = New System.Drawing.Size((Me.MaximumSize.Width - zh), Me.MaximumSize.Height)
            Me.MinimumSize = New System.Drawing.Size((Me.MinimumSize.Width - zh), Me.MinimumSize.Height)
            ' The designer sets CenterParent; switching to Manual keeps the shifted Location
            ' below. Mono centres only after Load, so the window is centred here first (on
            ' Windows it already is, over its owner or, shown without one, the active window).
            If Me.Owner Is Nothing Then Me.CenterToScreen() Else Me.CenterToParent()
            Me.StartPosition = FormStartPosition.Manual
            ' Moving right by half the removed width keeps the narrower form centred; 84 shifts it
            ' by 42. CInt rounds halves to even, so 85 also gives 42.
            Me.Location = New Point(Me.Location.X + CInt(zh / 2), Me.Location.Y)
        End If
    End Sub

    Private Sub frmFormBase_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Suppressing the key press stops Alt+F4 from reaching the form, so the user closes the
        ' window through its own buttons.
        If My.Computer.Keyboard.AltKeyDown AndAlso e.KeyCode = Keys.F4 Then
            e.SuppressKeyPress = True
        End If

    End Sub

#Region "プロパティー"
    ''' <summary>
    ''' TS入力フォームのウィンドウタイトルを取得または設定します。
    ''' </summary>
    ''' <value>TS入力フォームのウィンドウタイトルを表す文字列を設定します。</value>
    ''' <returns>現在のTS入力フォームのウィンドウタイトル名を表す文字列を返します。</returns>
    Public Property WindowTitle() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal astrWindowTitle As String)
            Me.Text = astrWindowTitle
        End Set
    End Property

    Public Property ApplicationVersion() As String
        Get
            Return _ApplicationVersion
        End Get
        Set(ByVal value As String)
            _ApplicationVersion = value
        End Set
    End Property

    ''' <summary>
    ''' The caption hint is written first and any validation error then overwrites it, so an error
    ''' always wins over the hint.
    ''' </summary>
    Public Sub gsbSetStatusBarText(ByVal sender As Object, ByVal e As System.EventArgs)

        ' 設定する
        If TypeOf sender Is impCaptionText Then
            Dim objCaptionText As impCaptionText = sender
            If Not String.IsNullOrEmpty(objCaptionText.CaptionText) Then
                ' The previous bitmap is disposed before each replacement, because ToBitmap
                ' creates a new image on every call.
                If Me.lblStatusIcon.Image IsNot Nothing Then Me.lblStatusIcon.Image.Dispose()
                Me.lblStatusIcon.Image = Me.pobjIconInformation.ToBitmap()
                ' The branches are tested in order and the first match wins, so a sender matching
                ' several types gets the earlier branch's text.
                If TypeOf sender Is clsComboBoxBase Then

                    ' A Simple combo box is typed into; every other style picks from a list.
                    Select Case CType(sender, clsComboBoxBase).DropDownStyle
                        Case ComboBoxStyle.Simple
                            Me.lblStatusText.Text = objCaptionText.CaptionText & "を入力します"
                        Case Else
                            Me.lblStatusText.Text = objCaptionText.CaptionText & "を選択します"
                    End Select
                ElseIf TypeOf sender Is clsTextBoxBase OrElse _
                        TypeOf sender Is clsMaskedTextBoxBase Then
                    Me.lblStatusText.Text = objCaptionText.CaptionText & "を入力します"
                ElseIf TypeOf sender Is clsButtonAction Then
                    ' Unlisted modes fall back to the bare caption; the small-button branch below
                    ' uses the same mapping.
                    Select Case CType(sender, clsButtonAction).ActionMode
                        Case ActionMode.Register
                            Me.lblStatusText.Text = "登録を行います"
                        Case ActionMode.Delete
                            Me.lblStatusText.Text = "削除します"
                        Case ActionMode.Execute
                            Me.lblStatusText.Text = "実行します"
                        Case ActionMode.Clear
                            Me.lblStatusText.Text = "クリアします"
                        Case ActionMode.Back
                            Me.lblStatusText.Text = "元の画面へ戻ります"
                        Case ActionMode.Close
                            Me.lblStatusText.Text = "この画面を閉じます"
                        Case ActionMode.detailAdd
                            Me.lblStatusText.Text = "明細を追加します"
                        Case ActionMode.detailUpdate
                            Me.lblStatusText.Text = "明細を修正します"
                        Case ActionMode.detailDelete
                            Me.lblStatusText.Text = "明細を削除します"
                        Case ActionMode.detailClear
                            Me.lblStatusText.Text = "明細をクリアします"
                        Case Else
                            Me.lblStatusText.Text = objCaptionText.CaptionText
                    End Select
                ElseIf TypeOf sender Is clsButtonActionSmall Then
                    Select Case CType(sender, clsButtonActionSmall).ActionMode
                        Case ActionMode.Register
                            Me.lblStatusText.Text = "登録を行います"
                        Case ActionMode.Delete
                            Me.lblStatusText.Text = "削除します"
                        Case ActionMode.Execute
                            Me.lblStatusText.Text = "実行します"
                        Case ActionMode.Clear
                            Me.lblStatusText.Text = "クリアします"
                        Case ActionMode.Back
                            Me.lblStatusText.Text = "元の画面へ戻ります"
                        Case ActionMode.Close
                            Me.lblStatusText.Text = "この画面を閉じます"
                        Case ActionMode.detailAdd
                            Me.lblStatusText.Text = "明細を追加します"
                        Case ActionMode.detailUpdate
                            Me.lblStatusText.Text = "明細を修正します"
                        Case ActionMode.detailDelete
                            Me.lblStatusText.Text = "明細を削除します"
                        Case ActionMode.detailClear
                            Me.lblStatusText.Text = "明細をクリアします"
                        Case Else
                            Me.lblStatusText.Text = objCaptionText.CaptionText
                    End Select
                ElseIf TypeOf sender Is clsButtonMenu Then
                    Select Case CType(sender, clsButtonMenu).MenuMode
                        Case MenuMode.FormStart
                            Me.lblStatusText.Text = objCaptionText.CaptionText & "を起動します"
                        Case MenuMode.SystemLogout
                            Me.lblStatusText.Text = "ログアウトします"
                        Case Else
                            Me.lblStatusText.Text = objCaptionText.CaptionText
                    End Select
                ElseIf TypeOf sender Is clsButtonBase Then
                    ' These buttons are told apart by their label text, so renaming a button's
                    ' Text changes its hint.
                    Select Case CType(sender, clsButtonBase).Text
                        Case "参照"
                            Me.lblStatusText.Text = objCaptionText.CaptionText & "の参照を行います"
                        Case "閉じる", "検索", "取下げ"
                            Me.lblStatusText.Text = objCaptionText.CaptionText
                        Case Else
                            Me.lblStatusText.Text = objCaptionText.CaptionText & "します"
                    End Select
                Else
                    Me.lblStatusText.Text = objCaptionText.CaptionText
                End If
            Else
                ' An empty caption ends the method here, so the error check below is skipped for
                ' that sender as well.
                Exit Sub
            End If
        End If
        ' Senders that carry no caption reach this check directly.
        If TypeOf sender Is impValidatable Then
            Dim objValidatable As impValidatable = sender
            If Not String.IsNullOrEmpty(objValidatable.ErrorMessage) Then
                ' Removing CrLf keeps a multi-line error on the single status line; a lone line
                ' feed is left in place.
                Me.lblStatusText.Text = objValidatable.ErrorMessage.Replace(ControlChars.CrLf, String.Empty)
                If Me.lblStatusIcon.Image IsNot Nothing Then Me.lblStatusIcon.Image.Dispose()
                Me.lblStatusIcon.Image = Me.pobjIconError.ToBitmap()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears both the icon and the text, leaving the status bar blank until the next hint or
    ''' error.
    ''' </summary>
    Public Sub gsbResetStatusBarText(ByVal sender As Object, ByVal e As System.EventArgs)

        ' リセットする
        Me.lblStatusIcon.Image = Nothing
        Me.lblStatusText.Text = String.Empty

    End Sub

#End Region

End Class
