<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsShoguKaizenK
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

    'Windows フォーム デザイナーで必要です
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ClsServiceShurui12 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui9 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui6 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui3 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui14 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui11 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui8 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui5 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui2 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui13 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui10 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui7 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui4 = New TorneLix.TS.clsServiceShurui()
        Me.ClsServiceShurui1 = New TorneLix.TS.clsServiceShurui()
        Me.ClsPanelBlank1 = New TorneLix.TS.clsPanelBlank()
        Me.SuspendLayout()
        '
        'ClsServiceShurui12
        '
        Me.ClsServiceShurui12.Location = New System.Drawing.Point(508, 60)
        Me.ClsServiceShurui12.MeishouFontSize = TorneLix.TS.MeishouFontSize.Small
        Me.ClsServiceShurui12.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui12.Name = "ClsServiceShurui12"
        Me.ClsServiceShurui12.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui12.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui12.ServiceShuruiK = CType(45, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui12.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui12.TabIndex = 12
        '
        'ClsServiceShurui9
        '
        Me.ClsServiceShurui9.Location = New System.Drawing.Point(508, 40)
        Me.ClsServiceShurui9.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui9.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui9.Name = "ClsServiceShurui9"
        Me.ClsServiceShurui9.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui9.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui9.ServiceShuruiK = CType(42, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui9.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui9.TabIndex = 9
        '
        'ClsServiceShurui6
        '
        Me.ClsServiceShurui6.Location = New System.Drawing.Point(508, 20)
        Me.ClsServiceShurui6.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui6.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui6.Name = "ClsServiceShurui6"
        Me.ClsServiceShurui6.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui6.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui6.ServiceShuruiK = CType(32, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui6.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui6.TabIndex = 6
        '
        'ClsServiceShurui3
        '
        Me.ClsServiceShurui3.Location = New System.Drawing.Point(508, 0)
        Me.ClsServiceShurui3.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui3.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui3.Name = "ClsServiceShurui3"
        Me.ClsServiceShurui3.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui3.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui3.ServiceShuruiK = CType(13, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui3.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui3.TabIndex = 3
        '
        'ClsServiceShurui14
        '
        Me.ClsServiceShurui14.Location = New System.Drawing.Point(254, 80)
        Me.ClsServiceShurui14.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui14.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui14.Name = "ClsServiceShurui14"
        Me.ClsServiceShurui14.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui14.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui14.ServiceShuruiK = CType(52, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui14.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui14.TabIndex = 14
        '
        'ClsServiceShurui11
        '
        Me.ClsServiceShurui11.Location = New System.Drawing.Point(254, 60)
        Me.ClsServiceShurui11.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui11.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui11.Name = "ClsServiceShurui11"
        Me.ClsServiceShurui11.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui11.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui11.ServiceShuruiK = CType(44, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui11.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui11.TabIndex = 11
        '
        'ClsServiceShurui8
        '
        Me.ClsServiceShurui8.Location = New System.Drawing.Point(254, 40)
        Me.ClsServiceShurui8.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui8.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui8.Name = "ClsServiceShurui8"
        Me.ClsServiceShurui8.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui8.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui8.ServiceShuruiK = CType(41, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui8.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui8.TabIndex = 8
        '
        'ClsServiceShurui5
        '
        Me.ClsServiceShurui5.Location = New System.Drawing.Point(254, 20)
        Me.ClsServiceShurui5.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui5.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui5.Name = "ClsServiceShurui5"
        Me.ClsServiceShurui5.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui5.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui5.ServiceShuruiK = CType(31, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui5.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui5.TabIndex = 5
        '
        'ClsServiceShurui2
        '
        Me.ClsServiceShurui2.Location = New System.Drawing.Point(254, 0)
        Me.ClsServiceShurui2.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui2.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui2.Name = "ClsServiceShurui2"
        Me.ClsServiceShurui2.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui2.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui2.ServiceShuruiK = CType(12, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui2.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui2.TabIndex = 2
        '
        'ClsServiceShurui13
        '
        Me.ClsServiceShurui13.Location = New System.Drawing.Point(0, 80)
        Me.ClsServiceShurui13.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui13.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui13.Name = "ClsServiceShurui13"
        Me.ClsServiceShurui13.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui13.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui13.ServiceShuruiK = CType(51, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui13.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui13.TabIndex = 13
        '
        'ClsServiceShurui10
        '
        Me.ClsServiceShurui10.Location = New System.Drawing.Point(0, 60)
        Me.ClsServiceShurui10.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui10.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui10.Name = "ClsServiceShurui10"
        Me.ClsServiceShurui10.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui10.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui10.ServiceShuruiK = CType(43, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui10.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui10.TabIndex = 10
        '
        'ClsServiceShurui7
        '
        Me.ClsServiceShurui7.Location = New System.Drawing.Point(0, 40)
        Me.ClsServiceShurui7.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui7.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui7.Name = "ClsServiceShurui7"
        Me.ClsServiceShurui7.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui7.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui7.ServiceShuruiK = CType(33, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui7.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui7.TabIndex = 7
        '
        'ClsServiceShurui4
        '
        Me.ClsServiceShurui4.Location = New System.Drawing.Point(0, 20)
        Me.ClsServiceShurui4.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui4.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui4.Name = "ClsServiceShurui4"
        Me.ClsServiceShurui4.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui4.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui4.ServiceShuruiK = CType(21, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui4.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui4.TabIndex = 4
        '
        'ClsServiceShurui1
        '
        Me.ClsServiceShurui1.Location = New System.Drawing.Point(0, 0)
        Me.ClsServiceShurui1.MeishouFontSize = TorneLix.TS.MeishouFontSize.Normal
        Me.ClsServiceShurui1.Mode = TorneLix.TS.Mode.NashiAndRecordNashi
        Me.ClsServiceShurui1.Name = "ClsServiceShurui1"
        Me.ClsServiceShurui1.ServiceMode = TorneLix.TS.ServiceMode.K
        Me.ClsServiceShurui1.ServiceShuruiJ = CType(0, TorneLix.TS.ServiceShuruiJ)
        Me.ClsServiceShurui1.ServiceShuruiK = CType(11, TorneLix.TS.ServiceShuruiK)
        Me.ClsServiceShurui1.Size = New System.Drawing.Size(255, 21)
        Me.ClsServiceShurui1.TabIndex = 1
        '
        'ClsPanelBlank1
        '
        Me.ClsPanelBlank1.Location = New System.Drawing.Point(508, 80)
        Me.ClsPanelBlank1.Name = "ClsPanelBlank1"
        Me.ClsPanelBlank1.Size = New System.Drawing.Size(255, 21)
        Me.ClsPanelBlank1.TabIndex = 99
        '
        'clsShoguKaizenK
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.ClsPanelBlank1)
        Me.Controls.Add(Me.ClsServiceShurui12)
        Me.Controls.Add(Me.ClsServiceShurui9)
        Me.Controls.Add(Me.ClsServiceShurui6)
        Me.Controls.Add(Me.ClsServiceShurui3)
        Me.Controls.Add(Me.ClsServiceShurui14)
        Me.Controls.Add(Me.ClsServiceShurui11)
        Me.Controls.Add(Me.ClsServiceShurui8)
        Me.Controls.Add(Me.ClsServiceShurui5)
        Me.Controls.Add(Me.ClsServiceShurui2)
        Me.Controls.Add(Me.ClsServiceShurui13)
        Me.Controls.Add(Me.ClsServiceShurui10)
        Me.Controls.Add(Me.ClsServiceShurui7)
        Me.Controls.Add(Me.ClsServiceShurui4)
        Me.Controls.Add(Me.ClsServiceShurui1)
        Me.Name = "clsShoguKaizenK"
        Me.Size = New System.Drawing.Size(765, 104)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ClsServiceShurui1 As clsServiceShurui
    Friend WithEvents ClsServiceShurui2 As clsServiceShurui
    Friend WithEvents ClsServiceShurui3 As clsServiceShurui
    Friend WithEvents ClsServiceShurui4 As clsServiceShurui
    Friend WithEvents ClsServiceShurui5 As clsServiceShurui
    Friend WithEvents ClsServiceShurui6 As clsServiceShurui
    Friend WithEvents ClsServiceShurui7 As clsServiceShurui
    Friend WithEvents ClsServiceShurui8 As clsServiceShurui
    Friend WithEvents ClsServiceShurui9 As clsServiceShurui
    Friend WithEvents ClsServiceShurui10 As clsServiceShurui
    Friend WithEvents ClsServiceShurui11 As clsServiceShurui
    Friend WithEvents ClsServiceShurui12 As clsServiceShurui
    Friend WithEvents ClsServiceShurui13 As clsServiceShurui
    Friend WithEvents ClsServiceShurui14 As clsServiceShurui
    Friend WithEvents ClsPanelBlank1 As clsPanelBlank

End Class
