<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsFormTorikomiErrorDetail
    Inherits clsUserControlBase

    'UserControl は、コンポーネント一覧をクリーンアップするために Dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DstError = New TorneLix.TS.dstError()
        Dim SoshinLabel As clsLabelCaption
        Dim ErrorJouhouSyousaiLabel As clsLabelCaption
        Dim TaisyoHouhouLabel As clsLabelCaption
        Dim JyukyuushaMeiLabel As clsLabelCaption
        Dim SeikyuShoruiMeiLabel As clsLabelCaption
        Dim JyukyuushashouBangouLabel As clsLabelCaption
        Dim ServiceTeikyoNengetsuLabel As clsLabelCaption
        Dim ServcieMeishouLabel As clsLabelCaption
        Dim ErrCodeLabel As clsLabelCaption
        Dim ErrorNaiyoLabel As clsLabelCaption
        SoshinLabel = New TorneLix.TS.clsLabelCaption()
        ErrorJouhouSyousaiLabel = New TorneLix.TS.clsLabelCaption()
        TaisyoHouhouLabel = New TorneLix.TS.clsLabelCaption()
        JyukyuushaMeiLabel = New TorneLix.TS.clsLabelCaption()
        SeikyuShoruiMeiLabel = New TorneLix.TS.clsLabelCaption()
        JyukyuushashouBangouLabel = New TorneLix.TS.clsLabelCaption()
        ServiceTeikyoNengetsuLabel = New TorneLix.TS.clsLabelCaption()
        ServcieMeishouLabel = New TorneLix.TS.clsLabelCaption()
        ErrCodeLabel = New TorneLix.TS.clsLabelCaption()
        ErrorNaiyoLabel = New TorneLix.TS.clsLabelCaption()
        Me.ErrorNaiyoTextBox = New TorneLix.TS.clsTextBoxReadOnly()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ClsPanelBlank3 = New TorneLix.TS.clsPanelBlank()
        Me.SoshinLabelValue = New TorneLix.TS.clsLabelValue()
        Me.ServiceMeisho = New TorneLix.TS.clsLabelValue()
        Me.ClsPanelBlank2 = New TorneLix.TS.clsPanelBlank()
        Me.ClsPanelBlank1 = New TorneLix.TS.clsPanelBlank()
        Me.pnlBlankNo = New TorneLix.TS.clsPanelBlank()
        Me.cmdClose = New TorneLix.TS.clsButtonBase()
        Me.JyukyuushaMeiLabelValue = New TorneLix.TS.clsLabelValue()
        Me.SeikyuShoruiMeiclsLabelValue = New TorneLix.TS.clsLabelValue()
        Me.ShichousonBangouLabel = New TorneLix.TS.clsLabelCaption()
        Me.ShichousonBangouLabelValue = New TorneLix.TS.clsLabelValue()
        Me.JyukyuushashouBangouLabelValue = New TorneLix.TS.clsLabelValue()
        Me.ServiceTeikyoNengetsuLabelValue = New TorneLix.TS.clsLabelValue()
        Me.ServcieMeishouLabelValue = New TorneLix.TS.clsLabelValue()
        Me.ErrCodeLabelValue = New TorneLix.TS.clsLabelValue()
        Me.ClsLabelTitle1 = New TorneLix.TS.clsLabelTitle()
        Me.ClsPanelBase2 = New TorneLix.TS.clsPanelBase()
        Me.TaisyoHouhouTextBox = New TorneLix.TS.clsTextBoxReadOnly()
        Me.ClsPanelBase1 = New TorneLix.TS.clsPanelBase()
        Me.ErrorJouhouSyousaiTextBox = New TorneLix.TS.clsTextBoxReadOnly()
        CType(Me.ErrorsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DstError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClsPanelBase2.SuspendLayout()
        Me.ClsPanelBase1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SoshinLabel
        '
        SoshinLabel.Location = New System.Drawing.Point(0, 40)
        SoshinLabel.Name = "SoshinLabel"
        SoshinLabel.Size = New System.Drawing.Size(135, 21)
        SoshinLabel.Text = "送信"
        SoshinLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ErrorJouhouSyousaiLabel
        '
        ErrorJouhouSyousaiLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ErrorJouhouSyousaiLabel.Location = New System.Drawing.Point(0, 211)
        ErrorJouhouSyousaiLabel.Name = "ErrorJouhouSyousaiLabel"
        ErrorJouhouSyousaiLabel.Size = New System.Drawing.Size(641, 21)
        ErrorJouhouSyousaiLabel.Text = "エラー情報"
        ErrorJouhouSyousaiLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TaisyoHouhouLabel
        '
        TaisyoHouhouLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TaisyoHouhouLabel.Location = New System.Drawing.Point(0, 351)
        TaisyoHouhouLabel.Name = "TaisyoHouhouLabel"
        TaisyoHouhouLabel.Size = New System.Drawing.Size(641, 21)
        TaisyoHouhouLabel.Text = "対処方法"
        TaisyoHouhouLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JyukyuushaMeiLabel
        '
        JyukyuushaMeiLabel.Location = New System.Drawing.Point(226, 80)
        JyukyuushaMeiLabel.Name = "ClsLabelCaption1"
        JyukyuushaMeiLabel.Size = New System.Drawing.Size(135, 21)
        JyukyuushaMeiLabel.Text = "受給者氏名"
        JyukyuushaMeiLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SeikyuShoruiMeiLabel
        '
        SeikyuShoruiMeiLabel.Location = New System.Drawing.Point(0, 20)
        SeikyuShoruiMeiLabel.Name = "SeikyuShoruiMeiLabel"
        SeikyuShoruiMeiLabel.Size = New System.Drawing.Size(135, 21)
        SeikyuShoruiMeiLabel.Text = "請求書類名"
        SeikyuShoruiMeiLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JyukyuushashouBangouLabel
        '
        JyukyuushashouBangouLabel.Location = New System.Drawing.Point(0, 80)
        JyukyuushashouBangouLabel.Name = "JyukyuushashouBangouLabel"
        JyukyuushashouBangouLabel.Size = New System.Drawing.Size(135, 21)
        JyukyuushashouBangouLabel.Text = "受給者証番号"
        JyukyuushashouBangouLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ServiceTeikyoNengetsuLabel
        '
        ServiceTeikyoNengetsuLabel.Location = New System.Drawing.Point(0, 100)
        ServiceTeikyoNengetsuLabel.Name = "ServiceTeikyoNengetsuLabel"
        ServiceTeikyoNengetsuLabel.Size = New System.Drawing.Size(135, 21)
        ServiceTeikyoNengetsuLabel.Text = "サービス提供年月"
        ServiceTeikyoNengetsuLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ServcieMeishouLabel
        '
        ServcieMeishouLabel.Location = New System.Drawing.Point(0, 120)
        ServcieMeishouLabel.Name = "ServcieMeishouLabel"
        ServcieMeishouLabel.Size = New System.Drawing.Size(135, 21)
        ServcieMeishouLabel.Text = "サービス種類※"
        ServcieMeishouLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ErrCodeLabel
        '
        ErrCodeLabel.Location = New System.Drawing.Point(0, 140)
        ErrCodeLabel.Name = "ErrCodeLabel"
        ErrCodeLabel.Size = New System.Drawing.Size(135, 21)
        ErrCodeLabel.Text = "エラーコード"
        ErrCodeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ErrorNaiyoLabel
        '
        ErrorNaiyoLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ErrorNaiyoLabel.Location = New System.Drawing.Point(0, 160)
        ErrorNaiyoLabel.Name = "ErrorNaiyoLabel"
        ErrorNaiyoLabel.Size = New System.Drawing.Size(641, 21)
        ErrorNaiyoLabel.Text = "エラー内容"
        ErrorNaiyoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ErrorsBindingSource
        '
        Me.ErrorsBindingSource.DataMember = "Errors"
        Me.ErrorsBindingSource.DataSource = Me.DstError
        '
        'DstError
        '
        Me.DstError.DataSetName = "dstError"
        Me.DstError.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ErrorNaiyoTextBox
        '
        Me.ErrorNaiyoTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorNaiyoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "ErrorNaiyo", True))
        Me.ErrorNaiyoTextBox.Location = New System.Drawing.Point(0, 180)
        Me.ErrorNaiyoTextBox.Multiline = True
        Me.ErrorNaiyoTextBox.Name = "ErrorNaiyoTextBox"
        Me.ErrorNaiyoTextBox.Size = New System.Drawing.Size(641, 32)
        Me.ErrorNaiyoTextBox.TabIndex = 0
        Me.ErrorNaiyoTextBox.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 459)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(413, 11)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "※ サービス提供実績記録票の場合、様式種別番号の先頭2桁を表示します。"
        '
        'ClsPanelBlank3
        '
        Me.ClsPanelBlank3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelBlank3.Location = New System.Drawing.Point(226, 40)
        Me.ClsPanelBlank3.Name = "ClsPanelBlank3"
        Me.ClsPanelBlank3.Size = New System.Drawing.Size(415, 21)
        Me.ClsPanelBlank3.TabIndex = 32
        '
        'SoshinLabelValue
        '
        Me.SoshinLabelValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "SoshinKahi", True))
        Me.SoshinLabelValue.Location = New System.Drawing.Point(134, 40)
        Me.SoshinLabelValue.Name = "SoshinLabelValue"
        Me.SoshinLabelValue.Size = New System.Drawing.Size(93, 21)
        Me.SoshinLabelValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ServiceMeisho
        '
        Me.ServiceMeisho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ServiceMeisho.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "ServiceMeisho", True))
        Me.ServiceMeisho.Location = New System.Drawing.Point(226, 120)
        Me.ServiceMeisho.Name = "ServiceMeisho"
        Me.ServiceMeisho.Size = New System.Drawing.Size(415, 21)
        '
        'ClsPanelBlank2
        '
        Me.ClsPanelBlank2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelBlank2.Location = New System.Drawing.Point(226, 140)
        Me.ClsPanelBlank2.Name = "ClsPanelBlank2"
        Me.ClsPanelBlank2.Size = New System.Drawing.Size(415, 21)
        Me.ClsPanelBlank2.TabIndex = 29
        '
        'ClsPanelBlank1
        '
        Me.ClsPanelBlank1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelBlank1.Location = New System.Drawing.Point(226, 60)
        Me.ClsPanelBlank1.Name = "ClsPanelBlank1"
        Me.ClsPanelBlank1.Size = New System.Drawing.Size(415, 21)
        Me.ClsPanelBlank1.TabIndex = 29
        '
        'pnlBlankNo
        '
        Me.pnlBlankNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBlankNo.Location = New System.Drawing.Point(226, 100)
        Me.pnlBlankNo.Name = "pnlBlankNo"
        Me.pnlBlankNo.Size = New System.Drawing.Size(415, 21)
        Me.pnlBlankNo.TabIndex = 28
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.CaptionText = ""
        Me.cmdClose.Location = New System.Drawing.Point(511, 459)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(130, 30)
        Me.cmdClose.TabIndex = 27
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'JyukyuushaMeiLabelValue
        '
        Me.JyukyuushaMeiLabelValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JyukyuushaMeiLabelValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "Jukyushashimei", True))
        Me.JyukyuushaMeiLabelValue.Location = New System.Drawing.Point(360, 80)
        Me.JyukyuushaMeiLabelValue.Name = "JyukyuushaMeiLabelValue"
        Me.JyukyuushaMeiLabelValue.Size = New System.Drawing.Size(281, 21)
        '
        'SeikyuShoruiMeiclsLabelValue
        '
        Me.SeikyuShoruiMeiclsLabelValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SeikyuShoruiMeiclsLabelValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "SeikyuShoruiMei", True))
        Me.SeikyuShoruiMeiclsLabelValue.Location = New System.Drawing.Point(134, 20)
        Me.SeikyuShoruiMeiclsLabelValue.Name = "SeikyuShoruiMeiclsLabelValue"
        Me.SeikyuShoruiMeiclsLabelValue.Size = New System.Drawing.Size(507, 21)
        '
        'ShichousonBangouLabel
        '
        Me.ShichousonBangouLabel.Location = New System.Drawing.Point(0, 60)
        Me.ShichousonBangouLabel.Name = "ShichousonBangouLabel"
        Me.ShichousonBangouLabel.Size = New System.Drawing.Size(135, 21)
        Me.ShichousonBangouLabel.Text = "市町村番号"
        Me.ShichousonBangouLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShichousonBangouLabelValue
        '
        Me.ShichousonBangouLabelValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "ShichosonBango", True))
        Me.ShichousonBangouLabelValue.Location = New System.Drawing.Point(134, 60)
        Me.ShichousonBangouLabelValue.Name = "ShichousonBangouLabelValue"
        Me.ShichousonBangouLabelValue.Size = New System.Drawing.Size(93, 21)
        Me.ShichousonBangouLabelValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JyukyuushashouBangouLabelValue
        '
        Me.JyukyuushashouBangouLabelValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "JukyushashoBango", True))
        Me.JyukyuushashouBangouLabelValue.Location = New System.Drawing.Point(134, 80)
        Me.JyukyuushashouBangouLabelValue.Name = "JyukyuushashouBangouLabelValue"
        Me.JyukyuushashouBangouLabelValue.Size = New System.Drawing.Size(93, 21)
        Me.JyukyuushashouBangouLabelValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ServiceTeikyoNengetsuLabelValue
        '
        Me.ServiceTeikyoNengetsuLabelValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "ServiceTeikyoNengetsuWareki", True))
        Me.ServiceTeikyoNengetsuLabelValue.Location = New System.Drawing.Point(134, 100)
        Me.ServiceTeikyoNengetsuLabelValue.Name = "ServiceTeikyoNengetsuLabelValue"
        Me.ServiceTeikyoNengetsuLabelValue.Size = New System.Drawing.Size(93, 21)
        Me.ServiceTeikyoNengetsuLabelValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ServcieMeishouLabelValue
        '
        Me.ServcieMeishouLabelValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "ServiceShurui", True))
        Me.ServcieMeishouLabelValue.Location = New System.Drawing.Point(134, 120)
        Me.ServcieMeishouLabelValue.Name = "ServcieMeishouLabelValue"
        Me.ServcieMeishouLabelValue.Size = New System.Drawing.Size(93, 21)
        Me.ServcieMeishouLabelValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ErrCodeLabelValue
        '
        Me.ErrCodeLabelValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "ErrorCode", True))
        Me.ErrCodeLabelValue.Location = New System.Drawing.Point(134, 140)
        Me.ErrCodeLabelValue.Name = "ErrCodeLabelValue"
        Me.ErrCodeLabelValue.Size = New System.Drawing.Size(93, 21)
        Me.ErrCodeLabelValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsLabelTitle1
        '
        Me.ClsLabelTitle1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsLabelTitle1.Location = New System.Drawing.Point(0, 0)
        Me.ClsLabelTitle1.Name = "ClsLabelTitle1"
        Me.ClsLabelTitle1.Size = New System.Drawing.Size(641, 21)
        Me.ClsLabelTitle1.Text = "請求情報取込エラー詳細"
        Me.ClsLabelTitle1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsPanelBase2
        '
        Me.ClsPanelBase2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelBase2.Controls.Add(Me.TaisyoHouhouTextBox)
        Me.ClsPanelBase2.Location = New System.Drawing.Point(0, 369)
        Me.ClsPanelBase2.Name = "ClsPanelBase2"
        Me.ClsPanelBase2.Size = New System.Drawing.Size(641, 82)
        Me.ClsPanelBase2.TabIndex = 26
        '
        'TaisyoHouhouTextBox
        '
        Me.TaisyoHouhouTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TaisyoHouhouTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "TaishoHoho", True))
        Me.TaisyoHouhouTextBox.Location = New System.Drawing.Point(-1, 1)
        Me.TaisyoHouhouTextBox.Multiline = True
        Me.TaisyoHouhouTextBox.Name = "TaisyoHouhouTextBox"
        Me.TaisyoHouhouTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TaisyoHouhouTextBox.Size = New System.Drawing.Size(641, 82)
        Me.TaisyoHouhouTextBox.TabIndex = 0
        Me.TaisyoHouhouTextBox.TabStop = False
        '
        'ClsPanelBase1
        '
        Me.ClsPanelBase1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelBase1.Controls.Add(Me.ErrorJouhouSyousaiTextBox)
        Me.ClsPanelBase1.Location = New System.Drawing.Point(0, 229)
        Me.ClsPanelBase1.Name = "ClsPanelBase1"
        Me.ClsPanelBase1.Size = New System.Drawing.Size(641, 121)
        Me.ClsPanelBase1.TabIndex = 25
        '
        'ErrorJouhouSyousaiTextBox
        '
        Me.ErrorJouhouSyousaiTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorJouhouSyousaiTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ErrorsBindingSource, "ErrorJouhoShosai", True))
        Me.ErrorJouhouSyousaiTextBox.Location = New System.Drawing.Point(-1, 1)
        Me.ErrorJouhouSyousaiTextBox.Multiline = True
        Me.ErrorJouhouSyousaiTextBox.Name = "ErrorJouhouSyousaiTextBox"
        Me.ErrorJouhouSyousaiTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ErrorJouhouSyousaiTextBox.Size = New System.Drawing.Size(641, 121)
        Me.ErrorJouhouSyousaiTextBox.TabIndex = 0
        Me.ErrorJouhouSyousaiTextBox.TabStop = False
        '
        'clsFormTorikomiErrorDetail
        '
        Me.Controls.Add(Me.ErrorNaiyoTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ClsPanelBlank3)
        Me.Controls.Add(Me.SoshinLabelValue)
        Me.Controls.Add(SoshinLabel)
        Me.Controls.Add(Me.ServiceMeisho)
        Me.Controls.Add(Me.ClsPanelBlank2)
        Me.Controls.Add(Me.ClsPanelBlank1)
        Me.Controls.Add(Me.pnlBlankNo)
        Me.Controls.Add(ErrorJouhouSyousaiLabel)
        Me.Controls.Add(TaisyoHouhouLabel)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(JyukyuushaMeiLabel)
        Me.Controls.Add(Me.JyukyuushaMeiLabelValue)
        Me.Controls.Add(SeikyuShoruiMeiLabel)
        Me.Controls.Add(Me.SeikyuShoruiMeiclsLabelValue)
        Me.Controls.Add(Me.ShichousonBangouLabel)
        Me.Controls.Add(Me.ShichousonBangouLabelValue)
        Me.Controls.Add(JyukyuushashouBangouLabel)
        Me.Controls.Add(Me.JyukyuushashouBangouLabelValue)
        Me.Controls.Add(ServiceTeikyoNengetsuLabel)
        Me.Controls.Add(Me.ServiceTeikyoNengetsuLabelValue)
        Me.Controls.Add(ServcieMeishouLabel)
        Me.Controls.Add(Me.ServcieMeishouLabelValue)
        Me.Controls.Add(ErrCodeLabel)
        Me.Controls.Add(Me.ErrCodeLabelValue)
        Me.Controls.Add(ErrorNaiyoLabel)
        Me.Controls.Add(Me.ClsLabelTitle1)
        Me.Controls.Add(Me.ClsPanelBase2)
        Me.Controls.Add(Me.ClsPanelBase1)
        Me.Name = "clsFormTorikomiErrorDetail"
        Me.Size = New System.Drawing.Size(641, 494)
        CType(Me.ErrorsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DstError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClsPanelBase2.ResumeLayout(False)
        Me.ClsPanelBase2.PerformLayout()
        Me.ClsPanelBase1.ResumeLayout(False)
        Me.ClsPanelBase1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClsLabelTitle1 As TorneLix.TS.clsLabelTitle
    Friend WithEvents DstError As TorneLix.TS.dstError
    Friend WithEvents ErrorsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SeikyuShoruiMeiclsLabelValue As TorneLix.TS.clsLabelValue
    Friend WithEvents ShichousonBangouLabelValue As TorneLix.TS.clsLabelValue
    Friend WithEvents JyukyuushashouBangouLabelValue As TorneLix.TS.clsLabelValue
    Friend WithEvents ServiceTeikyoNengetsuLabelValue As TorneLix.TS.clsLabelValue
    Friend WithEvents ServcieMeishouLabelValue As TorneLix.TS.clsLabelValue
    Friend WithEvents ErrCodeLabelValue As TorneLix.TS.clsLabelValue
    Friend WithEvents ErrorJouhouSyousaiTextBox As TorneLix.TS.clsTextBoxReadOnly
    Friend WithEvents JyukyuushaMeiLabelValue As TorneLix.TS.clsLabelValue
    Friend WithEvents ClsPanelBase1 As TorneLix.TS.clsPanelBase
    Friend WithEvents ClsPanelBase2 As TorneLix.TS.clsPanelBase
    Friend WithEvents cmdClose As TorneLix.TS.clsButtonBase
    Friend WithEvents TaisyoHouhouTextBox As TorneLix.TS.clsTextBoxReadOnly
    Friend WithEvents pnlBlankNo As TorneLix.TS.clsPanelBlank
    Friend WithEvents ClsPanelBlank1 As TorneLix.TS.clsPanelBlank
    Friend WithEvents ClsPanelBlank2 As TorneLix.TS.clsPanelBlank
    Friend WithEvents ServiceMeisho As TorneLix.TS.clsLabelValue
    Friend WithEvents SoshinLabelValue As TorneLix.TS.clsLabelValue
    Friend WithEvents ClsPanelBlank3 As TorneLix.TS.clsPanelBlank
    Friend WithEvents ShichousonBangouLabel As TorneLix.TS.clsLabelCaption
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ErrorNaiyoTextBox As TorneLix.TS.clsTextBoxReadOnly

End Class
