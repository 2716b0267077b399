<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Class clsShoguKaizenJ
    Inherits clsUserControlBase

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.lblCptKunrenKyufuHi = New TorneLix.TS.clsLabelCaption()
        Me.lblCptKaigoKyufuHi = New TorneLix.TS.clsLabelCaption()
        Me.ClsServiceShuruiJ1 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ2 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ3 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ4 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ5 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ6 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ7 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ8 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ9 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ10 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ11 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ12 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ13 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ14 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ15 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ16 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ17 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ18 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ19 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ20 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ21 = New TorneLix.TS.clsServiceShurui()
        Me.ClsPanelBlank1 = New TorneLix.TS.clsPanelBlank()
        Me.ClsPanelBlank2 = New TorneLix.TS.clsPanelBlank()
        Me.ClsServiceShuruiJ22 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ23 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ24 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ25 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ26 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ27 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ28 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShuruiJ29 = New TorneLix.TS.clsServiceShurui()
        Me.ClsPanelBlank3 = New TorneLix.TS.clsPanelBlank()
        Me.ClsServiceShuruiJ30 = New TorneLix.TS.clsServiceShurui()
        Me.SuspendLayout()
        '
        'lblCptKunrenKyufuHi
        '
        Me.lblCptKunrenKyufuHi.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.lblCptKunrenKyufuHi.Location = New System.Drawing.Point(0, 160)
        Me.lblCptKunrenKyufuHi.Name = "lblCptKunrenKyufuHi"
        Me.lblCptKunrenKyufuHi.Size = New System.Drawing.Size(94, 61)
        Me.lblCptKunrenKyufuHi.Text = "訓練等給付費"
        Me.lblCptKunrenKyufuHi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptKaigoKyufuHi
        '
        Me.lblCptKaigoKyufuHi.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.lblCptKaigoKyufuHi.Location = New System.Drawing.Point(0, 0)
        Me.lblCptKaigoKyufuHi.Name = "lblCptKaigoKyufuHi"
        Me.lblCptKaigoKyufuHi.Size = New System.Drawing.Size(94, 161)
        Me.lblCptKaigoKyufuHi.Text = "介護給付費"
        Me.lblCptKaigoKyufuHi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsServiceShuruiJ1
        '
        Me.ClsServiceShuruiJ1.Location = New System.Drawing.Point(93, 0)
        Me.ClsServiceShuruiJ1.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ1.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ1.Name = "ClsServiceShuruiJ1"
        Me.ClsServiceShuruiJ1.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ1.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.福祉用具貸与
        Me.ClsServiceShuruiJ1.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ1.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ1.TabIndex = 1
        '
        'ClsServiceShuruiJ2
        '
        Me.ClsServiceShuruiJ2.Location = New System.Drawing.Point(316, 0)
        Me.ClsServiceShuruiJ2.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ2.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ2.Name = "ClsServiceShuruiJ2"
        Me.ClsServiceShuruiJ2.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ2.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.自動排泄処理装置の貸与
        Me.ClsServiceShuruiJ2.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ2.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ2.TabIndex = 2
        '
        'ClsServiceShuruiJ3
        '
        Me.ClsServiceShuruiJ3.Location = New System.Drawing.Point(539, 0)
        Me.ClsServiceShuruiJ3.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ3.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ3.Name = "ClsServiceShuruiJ3"
        Me.ClsServiceShuruiJ3.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ3.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.申請前当月ｻｰﾋﾞｽ利用あり
        Me.ClsServiceShuruiJ3.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ3.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ3.TabIndex = 3
        '
        'ClsServiceShuruiJ4
        '
        Me.ClsServiceShuruiJ4.Location = New System.Drawing.Point(93, 20)
        Me.ClsServiceShuruiJ4.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ4.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ4.Name = "ClsServiceShuruiJ4"
        Me.ClsServiceShuruiJ4.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ4.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.申請あり
        Me.ClsServiceShuruiJ4.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ4.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ4.TabIndex = 4
        '
        'ClsServiceShuruiJ5
        '
        Me.ClsServiceShuruiJ5.Location = New System.Drawing.Point(539, 20)
        Me.ClsServiceShuruiJ5.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ5.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ5.Name = "ClsServiceShuruiJ5"
        Me.ClsServiceShuruiJ5.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ5.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.区分変更審査不服申立中
        Me.ClsServiceShuruiJ5.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ5.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ5.TabIndex = 6
        '
        'ClsServiceShuruiJ6
        '
        Me.ClsServiceShuruiJ6.Location = New System.Drawing.Point(93, 40)
        Me.ClsServiceShuruiJ6.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ6.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ6.Name = "ClsServiceShuruiJ6"
        Me.ClsServiceShuruiJ6.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ6.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.認定調査中
        Me.ClsServiceShuruiJ6.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ6.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ6.TabIndex = 7
        '
        'ClsServiceShuruiJ7
        '
        Me.ClsServiceShuruiJ7.Location = New System.Drawing.Point(316, 40)
        Me.ClsServiceShuruiJ7.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ7.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ7.Name = "ClsServiceShuruiJ7"
        Me.ClsServiceShuruiJ7.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ7.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.主治医意見書意見
        Me.ClsServiceShuruiJ7.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ7.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ7.TabIndex = 8
        '
        'ClsServiceShuruiJ8
        '
        Me.ClsServiceShuruiJ8.Location = New System.Drawing.Point(539, 40)
        Me.ClsServiceShuruiJ8.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ8.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ8.Name = "ClsServiceShuruiJ8"
        Me.ClsServiceShuruiJ8.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ8.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.申請中
        Me.ClsServiceShuruiJ8.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ8.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ8.TabIndex = 9
        '
        'ClsServiceShuruiJ9
        '
        Me.ClsServiceShuruiJ9.Location = New System.Drawing.Point(93, 60)
        Me.ClsServiceShuruiJ9.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ9.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ9.Name = "ClsServiceShuruiJ9"
        Me.ClsServiceShuruiJ9.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ9.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.自立
        Me.ClsServiceShuruiJ9.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ9.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ9.TabIndex = 10
        '
        'ClsServiceShuruiJ10
        '
        Me.ClsServiceShuruiJ10.Location = New System.Drawing.Point(316, 60)
        Me.ClsServiceShuruiJ10.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ10.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ10.Name = "ClsServiceShuruiJ10"
        Me.ClsServiceShuruiJ10.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ10.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.人的支援ｻｰﾋﾞｽ
        Me.ClsServiceShuruiJ10.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ10.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ10.TabIndex = 11
        '
        'ClsServiceShuruiJ11
        '
        Me.ClsServiceShuruiJ11.Location = New System.Drawing.Point(93, 80)
        Me.ClsServiceShuruiJ11.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ11.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ11.Name = "ClsServiceShuruiJ11"
        Me.ClsServiceShuruiJ11.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ11.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.訪問看護利用あり
        Me.ClsServiceShuruiJ11.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ11.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ11.TabIndex = 21
        '
        'ClsServiceShuruiJ12
        '
        Me.ClsServiceShuruiJ12.Location = New System.Drawing.Point(316, 80)
        Me.ClsServiceShuruiJ12.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ12.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ12.Name = "ClsServiceShuruiJ12"
        Me.ClsServiceShuruiJ12.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ12.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.訪問看護利用なし
        Me.ClsServiceShuruiJ12.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ12.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ12.TabIndex = 22
        '
        'ClsServiceShuruiJ13
        '
        Me.ClsServiceShuruiJ13.Location = New System.Drawing.Point(539, 80)
        Me.ClsServiceShuruiJ13.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ13.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ13.Name = "ClsServiceShuruiJ13"
        Me.ClsServiceShuruiJ13.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ13.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.保険外ｻｰﾋﾞｽあり
        Me.ClsServiceShuruiJ13.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ13.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ13.TabIndex = 23
        '
        'ClsServiceShuruiJ14
        '
        Me.ClsServiceShuruiJ14.Location = New System.Drawing.Point(93, 100)
        Me.ClsServiceShuruiJ14.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ14.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ14.Name = "ClsServiceShuruiJ14"
        Me.ClsServiceShuruiJ14.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ14.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.保険外ｻｰﾋﾞｽなし
        Me.ClsServiceShuruiJ14.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ14.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ14.TabIndex = 24
        '
        'ClsServiceShuruiJ15
        '
        Me.ClsServiceShuruiJ15.Location = New System.Drawing.Point(316, 100)
        Me.ClsServiceShuruiJ15.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ15.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ15.Name = "ClsServiceShuruiJ15"
        Me.ClsServiceShuruiJ15.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ15.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.他法との第三者行為求償化
        Me.ClsServiceShuruiJ15.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ15.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ15.TabIndex = 25
        '
        'ClsServiceShuruiJ16
        '
        Me.ClsServiceShuruiJ16.Location = New System.Drawing.Point(539, 100)
        Me.ClsServiceShuruiJ16.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ16.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ16.Name = "ClsServiceShuruiJ16"
        Me.ClsServiceShuruiJ16.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ16.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.負担額減額あり
        Me.ClsServiceShuruiJ16.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ16.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ16.TabIndex = 26
        '
        'ClsServiceShuruiJ17
        '
        Me.ClsServiceShuruiJ17.Location = New System.Drawing.Point(93, 120)
        Me.ClsServiceShuruiJ17.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ17.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ17.Name = "ClsServiceShuruiJ17"
        Me.ClsServiceShuruiJ17.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ17.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.負担額減額なし
        Me.ClsServiceShuruiJ17.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ17.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ17.TabIndex = 27
        '
        'ClsServiceShuruiJ18
        '
        Me.ClsServiceShuruiJ18.Location = New System.Drawing.Point(316, 120)
        Me.ClsServiceShuruiJ18.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ18.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ18.Name = "ClsServiceShuruiJ18"
        Me.ClsServiceShuruiJ18.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ18.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.生保住宅加算あり
        Me.ClsServiceShuruiJ18.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ18.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ18.TabIndex = 28
        '
        'ClsServiceShuruiJ19
        '
        Me.ClsServiceShuruiJ19.Location = New System.Drawing.Point(539, 120)
        Me.ClsServiceShuruiJ19.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ19.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ19.Name = "ClsServiceShuruiJ19"
        Me.ClsServiceShuruiJ19.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ19.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.生保住宅加算なし
        Me.ClsServiceShuruiJ19.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ19.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ19.TabIndex = 29
        '
        'ClsServiceShuruiJ20
        '
        Me.ClsServiceShuruiJ20.Location = New System.Drawing.Point(93, 140)
        Me.ClsServiceShuruiJ20.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ20.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ20.Name = "ClsServiceShuruiJ20"
        Me.ClsServiceShuruiJ20.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ20.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.利用者負担段階額あり
        Me.ClsServiceShuruiJ20.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ20.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ20.TabIndex = 30
        '
        'ClsServiceShuruiJ21
        '
        Me.ClsServiceShuruiJ21.Location = New System.Drawing.Point(316, 140)
        Me.ClsServiceShuruiJ21.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ21.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ21.Name = "ClsServiceShuruiJ21"
        Me.ClsServiceShuruiJ21.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ21.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.負担割合減額あり
        Me.ClsServiceShuruiJ21.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ21.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ21.TabIndex = 31
        '
        'ClsPanelBlank1
        '
        Me.ClsPanelBlank1.Location = New System.Drawing.Point(539, 60)
        Me.ClsPanelBlank1.Name = "ClsPanelBlank1"
        Me.ClsPanelBlank1.Size = New System.Drawing.Size(224, 21)
        Me.ClsPanelBlank1.TabIndex = 99
        '
        'ClsPanelBlank2
        '
        Me.ClsPanelBlank2.Location = New System.Drawing.Point(539, 140)
        Me.ClsPanelBlank2.Name = "ClsPanelBlank2"
        Me.ClsPanelBlank2.Size = New System.Drawing.Size(224, 21)
        Me.ClsPanelBlank2.TabIndex = 99
        '
        'ClsServiceShuruiJ22
        '
        Me.ClsServiceShuruiJ22.Location = New System.Drawing.Point(93, 160)
        Me.ClsServiceShuruiJ22.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ22.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ22.Name = "ClsServiceShuruiJ22"
        Me.ClsServiceShuruiJ22.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ22.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.居宅支援事業所委託料あり
        Me.ClsServiceShuruiJ22.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ22.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ22.TabIndex = 41
        '
        'ClsServiceShuruiJ23
        '
        Me.ClsServiceShuruiJ23.Location = New System.Drawing.Point(316, 160)
        Me.ClsServiceShuruiJ23.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ23.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ23.Name = "ClsServiceShuruiJ23"
        Me.ClsServiceShuruiJ23.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ23.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.居宅支援事業所委託料なし
        Me.ClsServiceShuruiJ23.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ23.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ23.TabIndex = 42
        '
        'ClsServiceShuruiJ24
        '
        Me.ClsServiceShuruiJ24.Location = New System.Drawing.Point(539, 160)
        Me.ClsServiceShuruiJ24.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ24.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ24.Name = "ClsServiceShuruiJ24"
        Me.ClsServiceShuruiJ24.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ24.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.施策毎利用料金
        Me.ClsServiceShuruiJ24.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ24.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ24.TabIndex = 43
        '
        'ClsServiceShuruiJ25
        '
        Me.ClsServiceShuruiJ25.Location = New System.Drawing.Point(93, 180)
        Me.ClsServiceShuruiJ25.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ25.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ25.Name = "ClsServiceShuruiJ25"
        Me.ClsServiceShuruiJ25.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ25.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.遡及支給あり
        Me.ClsServiceShuruiJ25.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ25.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ25.TabIndex = 44
        '
        'ClsServiceShuruiJ26
        '
        Me.ClsServiceShuruiJ26.Location = New System.Drawing.Point(316, 180)
        Me.ClsServiceShuruiJ26.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ26.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ26.Name = "ClsServiceShuruiJ26"
        Me.ClsServiceShuruiJ26.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ26.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.その他なし
        Me.ClsServiceShuruiJ26.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ26.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ26.TabIndex = 45
        '
        'ClsServiceShuruiJ27
        '
        Me.ClsServiceShuruiJ27.Location = New System.Drawing.Point(539, 180)
        Me.ClsServiceShuruiJ27.MeishouFontSize = TorneLix.TS.MeishouFontSize.Small
        Me.ClsServiceShuruiJ27.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ27.Name = "ClsServiceShuruiJ27"
        Me.ClsServiceShuruiJ27.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ27.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.生活支援型訪問介護費加算
        Me.ClsServiceShuruiJ27.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ27.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ27.TabIndex = 46
        '
        'ClsServiceShuruiJ28
        '
        Me.ClsServiceShuruiJ28.Location = New System.Drawing.Point(93, 200)
        Me.ClsServiceShuruiJ28.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ28.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ28.Name = "ClsServiceShuruiJ28"
        Me.ClsServiceShuruiJ28.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ28.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.生活支援型訪問介護費加算なし
        Me.ClsServiceShuruiJ28.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ28.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ28.TabIndex = 47
        '
        'ClsServiceShuruiJ29
        '
        Me.ClsServiceShuruiJ29.Location = New System.Drawing.Point(316, 200)
        Me.ClsServiceShuruiJ29.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ29.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ29.Name = "ClsServiceShuruiJ29"
        Me.ClsServiceShuruiJ29.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ29.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.その他あり
        Me.ClsServiceShuruiJ29.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ29.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ29.TabIndex = 48
        '
        'ClsPanelBlank3
        '
        Me.ClsPanelBlank3.Location = New System.Drawing.Point(539, 200)
        Me.ClsPanelBlank3.Name = "ClsPanelBlank3"
        Me.ClsPanelBlank3.Size = New System.Drawing.Size(224, 21)
        Me.ClsPanelBlank3.TabIndex = 99
        '
        'ClsServiceShuruiJ30
        '
        Me.ClsServiceShuruiJ30.Location = New System.Drawing.Point(316, 20)
        Me.ClsServiceShuruiJ30.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShuruiJ30.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShuruiJ30.Name = "ClsServiceShuruiJ30"
        Me.ClsServiceShuruiJ30.ServiceMode = TorneLix.TS.ServiceMode.J
        Me.ClsServiceShuruiJ30.ServiceShuruiJ = TorneLix.TS.ServiceShuruiJ.示談成立あり
        Me.ClsServiceShuruiJ30.ServiceShuruiK = TorneLix.TS.ServiceShuruiK.Unloaded
        Me.ClsServiceShuruiJ30.Size = New System.Drawing.Size(224, 21)
        Me.ClsServiceShuruiJ30.TabIndex = 5
        '
        'clsShoguKaizenJ
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.ClsServiceShuruiJ30)
        Me.Controls.Add(Me.ClsPanelBlank3)
        Me.Controls.Add(Me.ClsPanelBlank2)
        Me.Controls.Add(Me.ClsPanelBlank1)
        Me.Controls.Add(Me.ClsServiceShuruiJ27)
        Me.Controls.Add(Me.ClsServiceShuruiJ24)
        Me.Controls.Add(Me.ClsServiceShuruiJ19)
        Me.Controls.Add(Me.ClsServiceShuruiJ16)
        Me.Controls.Add(Me.ClsServiceShuruiJ13)
        Me.Controls.Add(Me.ClsServiceShuruiJ9)
        Me.Controls.Add(Me.ClsServiceShuruiJ6)
        Me.Controls.Add(Me.ClsServiceShuruiJ3)
        Me.Controls.Add(Me.ClsServiceShuruiJ21)
        Me.Controls.Add(Me.ClsServiceShuruiJ29)
        Me.Controls.Add(Me.ClsServiceShuruiJ26)
        Me.Controls.Add(Me.ClsServiceShuruiJ23)
        Me.Controls.Add(Me.ClsServiceShuruiJ18)
        Me.Controls.Add(Me.ClsServiceShuruiJ15)
        Me.Controls.Add(Me.ClsServiceShuruiJ12)
        Me.Controls.Add(Me.ClsServiceShuruiJ8)
        Me.Controls.Add(Me.ClsServiceShuruiJ5)
        Me.Controls.Add(Me.ClsServiceShuruiJ20)
        Me.Controls.Add(Me.ClsServiceShuruiJ2)
        Me.Controls.Add(Me.ClsServiceShuruiJ28)
        Me.Controls.Add(Me.ClsServiceShuruiJ25)
        Me.Controls.Add(Me.ClsServiceShuruiJ22)
        Me.Controls.Add(Me.ClsServiceShuruiJ17)
        Me.Controls.Add(Me.ClsServiceShuruiJ14)
        Me.Controls.Add(Me.ClsServiceShuruiJ11)
        Me.Controls.Add(Me.ClsServiceShuruiJ10)
        Me.Controls.Add(Me.ClsServiceShuruiJ7)
        Me.Controls.Add(Me.ClsServiceShuruiJ4)
        Me.Controls.Add(Me.ClsServiceShuruiJ1)
        Me.Controls.Add(Me.lblCptKunrenKyufuHi)
        Me.Controls.Add(Me.lblCptKaigoKyufuHi)
        Me.Name = "clsShoguKaizenJ"
        Me.Size = New System.Drawing.Size(765, 223)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCptKunrenKyufuHi As clsLabelCaption
    Friend WithEvents lblCptKaigoKyufuHi As clsLabelCaption
    Friend WithEvents ClsServiceShuruiJ1 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ2 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ3 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ4 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ5 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ6 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ7 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ8 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ9 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ10 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ11 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ12 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ13 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ14 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ15 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ16 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ17 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ18 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ19 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ20 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ21 As clsServiceShurui
    Friend WithEvents ClsPanelBlank1 As clsPanelBlank
    Friend WithEvents ClsPanelBlank2 As clsPanelBlank
    Friend WithEvents ClsServiceShuruiJ22 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ23 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ24 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ25 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ26 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ27 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ28 As clsServiceShurui
    Friend WithEvents ClsServiceShuruiJ29 As clsServiceShurui
    Friend WithEvents ClsPanelBlank3 As clsPanelBlank
    Friend WithEvents ClsServiceShuruiJ30 As clsServiceShurui

End Class
