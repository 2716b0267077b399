<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Class clsFormLeftMenu
    Inherits clsUserControlBase

    'コンポーネント デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャはコンポーネント デザイナーで必要です。
    'コンポーネント デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'メモ: 以下のプロシージャはコンポーネント デザイナーで必要です。
    'コンポーネント デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabMenu = New System.Windows.Forms.TabControl()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdShinchaku = New TorneLix.TS.clsButtonMenu()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdOshirase = New TorneLix.TS.clsButtonMenu()
        Me.gpbKihon = New System.Windows.Forms.GroupBox()
        Me.cmdJigyosho2 = New TorneLix.TS.clsButtonMenu()
        Me.gpbSettei = New System.Windows.Forms.GroupBox()
        Me.cmdFolderSettei = New TorneLix.TS.clsButtonMenu()
        Me.gpbSeikyu = New System.Windows.Forms.GroupBox()
        Me.cmdSoshinRireki = New TorneLix.TS.clsButtonMenu()
        Me.cmdTorikomiSoshin = New TorneLix.TS.clsButtonMenu()
        Me.cmdSystemLogout = New TorneLix.TS.clsButtonMenu()
        Me.gpbKihonHasDairinin = New System.Windows.Forms.GroupBox()
        Me.cmdJigyosho = New TorneLix.TS.clsButtonMenu()
        Me.cmdDairinin = New TorneLix.TS.clsButtonMenu()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.pnlDairinin = New System.Windows.Forms.Panel()
        Me.pnlJigyosho = New System.Windows.Forms.Panel()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tabMenu.SuspendLayout()
        Me.tabPage1.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.gpbKihon.SuspendLayout
        Me.gpbSettei.SuspendLayout
        Me.gpbSeikyu.SuspendLayout
        Me.gpbKihonHasDairinin.SuspendLayout
        Me.tabPage2.SuspendLayout
        Me.pnlDairinin.SuspendLayout
        Me.pnlJigyosho.SuspendLayout
        Me.SuspendLayout
        '
        'tabMenu
        '
        Me.tabMenu.Controls.Add(Me.tabPage1)
        Me.tabMenu.Controls.Add(Me.tabPage2)
        Me.tabMenu.Location = New System.Drawing.Point(0, 0)
        Me.tabMenu.Name = "tabMenu"
        Me.tabMenu.SelectedIndex = 0
        Me.tabMenu.Size = New System.Drawing.Size(145, 445)
        Me.tabMenu.TabIndex = 3
        '
        'tabPage1
        '
        Me.tabPage1.Controls.Add(Me.cmdShinchaku)
        Me.tabPage1.Controls.Add(Me.GroupBox1)
        Me.tabPage1.Controls.Add(Me.gpbKihon)
        Me.tabPage1.Controls.Add(Me.gpbSettei)
        Me.tabPage1.Controls.Add(Me.gpbSeikyu)
        Me.tabPage1.Controls.Add(Me.cmdSystemLogout)
        Me.tabPage1.Controls.Add(Me.gpbKihonHasDairinin)
        Me.tabPage1.Location = New System.Drawing.Point(4, 22)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(137, 419)
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "メニュー"
        Me.tabPage1.UseVisualStyleBackColor = true
        '
        'cmdShinchaku
        '
        Me.cmdShinchaku.CaptionText = "新着情報画面"
        Me.cmdShinchaku.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmdShinchaku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShinchaku.Location = New System.Drawing.Point(4, 9)
        Me.cmdShinchaku.MenuMode = TorneLix.TS.MenuMode.FormStart
        Me.cmdShinchaku.Name = "cmdShinchaku"
        Me.cmdShinchaku.Size = New System.Drawing.Size(125, 23)
        Me.cmdShinchaku.TabIndex = 1
        Me.cmdShinchaku.Text = "新着情報"
        Me.cmdShinchaku.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdOshirase)
        Me.GroupBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(1, 240)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(132, 64)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "連携情報"
        '
        'cmdOshirase
        '
        Me.cmdOshirase.CaptionText = "お知らせ情報画面"
        Me.cmdOshirase.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmdOshirase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOshirase.Location = New System.Drawing.Point(3, 22)
        Me.cmdOshirase.MenuMode = TorneLix.TS.MenuMode.FormStart
        Me.cmdOshirase.Name = "cmdOshirase"
        Me.cmdOshirase.Size = New System.Drawing.Size(125, 23)
        Me.cmdOshirase.TabIndex = 31
        Me.cmdOshirase.Text = "お知らせ情報"
        Me.cmdOshirase.UseVisualStyleBackColor = true
        '
        'gpbKihon
        '
        Me.gpbKihon.Controls.Add(Me.cmdJigyosho2)
        Me.gpbKihon.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.gpbKihon.ForeColor = System.Drawing.Color.Black
        Me.gpbKihon.Location = New System.Drawing.Point(1, 156)
        Me.gpbKihon.Name = "gpbKihon"
        Me.gpbKihon.Size = New System.Drawing.Size(132, 64)
        Me.gpbKihon.TabIndex = 20
        Me.gpbKihon.TabStop = false
        Me.gpbKihon.Text = "基本情報"
        '
        'cmdJigyosho2
        '
        Me.cmdJigyosho2.CaptionText = "事業所情報保守画面"
        Me.cmdJigyosho2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmdJigyosho2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdJigyosho2.Location = New System.Drawing.Point(3, 22)
        Me.cmdJigyosho2.MenuMode = TorneLix.TS.MenuMode.FormStart
        Me.cmdJigyosho2.Name = "cmdJigyosho2"
        Me.cmdJigyosho2.Size = New System.Drawing.Size(125, 23)
        Me.cmdJigyosho2.TabIndex = 21
        Me.cmdJigyosho2.Text = "事業所情報保守"
        Me.cmdJigyosho2.UseVisualStyleBackColor = true
        '
        'gpbSettei
        '
        Me.gpbSettei.Controls.Add(Me.cmdFolderSettei)
        Me.gpbSettei.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.gpbSettei.ForeColor = System.Drawing.Color.Black
        Me.gpbSettei.Location = New System.Drawing.Point(1, 313)
        Me.gpbSettei.Name = "gpbSettei"
        Me.gpbSettei.Size = New System.Drawing.Size(132, 64)
        Me.gpbSettei.TabIndex = 40
        Me.gpbSettei.TabStop = false
        Me.gpbSettei.Text = "設定"
        '
        'cmdFolderSettei
        '
        Me.cmdFolderSettei.CaptionText = "初期表示フォルダ設定画面"
        Me.cmdFolderSettei.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmdFolderSettei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFolderSettei.Location = New System.Drawing.Point(3, 22)
        Me.cmdFolderSettei.MenuMode = TorneLix.TS.MenuMode.FormStart
        Me.cmdFolderSettei.Name = "cmdFolderSettei"
        Me.cmdFolderSettei.Size = New System.Drawing.Size(125, 23)
        Me.cmdFolderSettei.TabIndex = 41
        Me.cmdFolderSettei.Text = "フォルダ設定"
        Me.cmdFolderSettei.UseVisualStyleBackColor = true
        '
        'gpbSeikyu
        '
        Me.gpbSeikyu.Controls.Add(Me.cmdSoshinRireki)
        Me.gpbSeikyu.Controls.Add(Me.cmdTorikomiSoshin)
        Me.gpbSeikyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.gpbSeikyu.ForeColor = System.Drawing.Color.Black
        Me.gpbSeikyu.Location = New System.Drawing.Point(1, 45)
        Me.gpbSeikyu.Name = "gpbSeikyu"
        Me.gpbSeikyu.Size = New System.Drawing.Size(132, 88)
        Me.gpbSeikyu.TabIndex = 10
        Me.gpbSeikyu.TabStop = false
        Me.gpbSeikyu.Text = "請求情報"
        '
        'cmdSoshinRireki
        '
        Me.cmdSoshinRireki.CaptionText = "請求情報送信履歴画面"
        Me.cmdSoshinRireki.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmdSoshinRireki.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSoshinRireki.Location = New System.Drawing.Point(3, 54)
        Me.cmdSoshinRireki.MenuMode = TorneLix.TS.MenuMode.FormStart
        Me.cmdSoshinRireki.Name = "cmdSoshinRireki"
        Me.cmdSoshinRireki.Size = New System.Drawing.Size(125, 23)
        Me.cmdSoshinRireki.TabIndex = 12
        Me.cmdSoshinRireki.Text = "請求情報送信履歴"
        Me.cmdSoshinRireki.UseVisualStyleBackColor = true
        '
        'cmdTorikomiSoshin
        '
        Me.cmdTorikomiSoshin.CaptionText = "請求情報取込/送信画面"
        Me.cmdTorikomiSoshin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmdTorikomiSoshin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTorikomiSoshin.Location = New System.Drawing.Point(3, 22)
        Me.cmdTorikomiSoshin.MenuMode = TorneLix.TS.MenuMode.FormStart
        Me.cmdTorikomiSoshin.Name = "cmdTorikomiSoshin"
        Me.cmdTorikomiSoshin.Size = New System.Drawing.Size(125, 23)
        Me.cmdTorikomiSoshin.TabIndex = 11
        Me.cmdTorikomiSoshin.Text = "請求情報取込/送信"
        Me.cmdTorikomiSoshin.UseVisualStyleBackColor = true
        '
        'cmdSystemLogout
        '
        Me.cmdSystemLogout.CaptionText = "取込送信システム"
        Me.cmdSystemLogout.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmdSystemLogout.Location = New System.Drawing.Point(4, 389)
        Me.cmdSystemLogout.MenuMode = TorneLix.TS.MenuMode.SystemLogout
        Me.cmdSystemLogout.Name = "cmdSystemLogout"
        Me.cmdSystemLogout.Size = New System.Drawing.Size(125, 23)
        Me.cmdSystemLogout.TabIndex = 50
        Me.cmdSystemLogout.Text = "ログアウト"
        Me.cmdSystemLogout.UseVisualStyleBackColor = true
        '
        'gpbKihonHasDairinin
        '
        Me.gpbKihonHasDairinin.Controls.Add(Me.cmdJigyosho)
        Me.gpbKihonHasDairinin.Controls.Add(Me.cmdDairinin)
        Me.gpbKihonHasDairinin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.gpbKihonHasDairinin.ForeColor = System.Drawing.Color.Black
        Me.gpbKihonHasDairinin.Location = New System.Drawing.Point(1, 143)
        Me.gpbKihonHasDairinin.Name = "gpbKihonHasDairinin"
        Me.gpbKihonHasDairinin.Size = New System.Drawing.Size(132, 88)
        Me.gpbKihonHasDairinin.TabIndex = 20
        Me.gpbKihonHasDairinin.TabStop = false
        Me.gpbKihonHasDairinin.Text = "基本情報"
        '
        'cmdJigyosho
        '
        Me.cmdJigyosho.CaptionText = "事業所情報保守画面"
        Me.cmdJigyosho.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmdJigyosho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdJigyosho.Location = New System.Drawing.Point(3, 54)
        Me.cmdJigyosho.MenuMode = TorneLix.TS.MenuMode.FormStart
        Me.cmdJigyosho.Name = "cmdJigyosho"
        Me.cmdJigyosho.Size = New System.Drawing.Size(125, 23)
        Me.cmdJigyosho.TabIndex = 22
        Me.cmdJigyosho.Text = "事業所情報保守"
        Me.cmdJigyosho.UseVisualStyleBackColor = true
        '
        'cmdDairinin
        '
        Me.cmdDairinin.CaptionText = "代理人情報保守画面"
        Me.cmdDairinin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmdDairinin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDairinin.Location = New System.Drawing.Point(3, 22)
        Me.cmdDairinin.MenuMode = TorneLix.TS.MenuMode.FormStart
        Me.cmdDairinin.Name = "cmdDairinin"
        Me.cmdDairinin.Size = New System.Drawing.Size(125, 23)
        Me.cmdDairinin.TabIndex = 21
        Me.cmdDairinin.Text = "代理人情報保守"
        Me.cmdDairinin.UseVisualStyleBackColor = true
        '
        'tabPage2
        '
        Me.tabPage2.Controls.Add(Me.pnlDairinin)
        Me.tabPage2.Controls.Add(Me.pnlJigyosho)
        Me.tabPage2.Location = New System.Drawing.Point(4, 22)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage2.Size = New System.Drawing.Size(137, 419)
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "説明"
        Me.tabPage2.UseVisualStyleBackColor = true
        '
        'pnlDairinin
        '
        Me.pnlDairinin.Controls.Add(Me.Label28)
        Me.pnlDairinin.Controls.Add(Me.Label29)
        Me.pnlDairinin.Controls.Add(Me.Label31)
        Me.pnlDairinin.Controls.Add(Me.Label32)
        Me.pnlDairinin.Controls.Add(Me.Label33)
        Me.pnlDairinin.Controls.Add(Me.Label34)
        Me.pnlDairinin.Controls.Add(Me.Label35)
        Me.pnlDairinin.Controls.Add(Me.Label36)
        Me.pnlDairinin.Controls.Add(Me.Label37)
        Me.pnlDairinin.Controls.Add(Me.Label38)
        Me.pnlDairinin.Controls.Add(Me.Label39)
        Me.pnlDairinin.Controls.Add(Me.Label40)
        Me.pnlDairinin.Controls.Add(Me.Label41)
        Me.pnlDairinin.Controls.Add(Me.Label42)
        Me.pnlDairinin.Controls.Add(Me.Label43)
        Me.pnlDairinin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.pnlDairinin.Location = New System.Drawing.Point(0, 0)
        Me.pnlDairinin.Name = "pnlDairinin"
        Me.pnlDairinin.Size = New System.Drawing.Size(137, 425)
        Me.pnlDairinin.TabIndex = 4
        '
        'pnlJigyosho
        '
        Me.pnlJigyosho.Controls.Add(Me.Label57)
        Me.pnlJigyosho.Controls.Add(Me.Label58)
        Me.pnlJigyosho.Controls.Add(Me.Label59)
        Me.pnlJigyosho.Controls.Add(Me.Label60)
        Me.pnlJigyosho.Controls.Add(Me.Label61)
        Me.pnlJigyosho.Controls.Add(Me.Label62)
        Me.pnlJigyosho.Controls.Add(Me.Label63)
        Me.pnlJigyosho.Controls.Add(Me.Label64)
        Me.pnlJigyosho.Controls.Add(Me.Label65)
        Me.pnlJigyosho.Controls.Add(Me.Label66)
        Me.pnlJigyosho.Controls.Add(Me.Label67)
        Me.pnlJigyosho.Controls.Add(Me.Label68)
        Me.pnlJigyosho.Controls.Add(Me.Label69)
        Me.pnlJigyosho.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.pnlJigyosho.Location = New System.Drawing.Point(0, 0)
        Me.pnlJigyosho.Name = "pnlJigyosho"
        Me.pnlJigyosho.Size = New System.Drawing.Size(137, 425)
        Me.pnlJigyosho.TabIndex = 33
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label57.Location = New System.Drawing.Point(4, 212)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(125, 38)
        Me.Label57.TabIndex = 37
        Me.Label57.Text = "送信結果の確認、取下げ、通知書類の取得を行います。"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label58
        '
        Me.Label58.AutoSize = true
        Me.Label58.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Blue
        Me.Label58.Location = New System.Drawing.Point(9, 4)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(109, 12)
        Me.Label58.TabIndex = 37
        Me.Label58.Text = "メニューについて"
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label59.Location = New System.Drawing.Point(4, 270)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(125, 27)
        Me.Label59.TabIndex = 49
        Me.Label59.Text = "お知らせ情報の確認を行います。"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label60.Location = New System.Drawing.Point(4, 42)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(125, 46)
        Me.Label60.TabIndex = 50
        Me.Label60.Text = "最新バージョン、新着のお知らせ件数、最終送信結果の確認を行います。"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.AliceBlue
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label61.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label61.Location = New System.Drawing.Point(2, 250)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(110, 18)
        Me.Label61.TabIndex = 47
        Me.Label61.Text = "お知らせ情報"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.AliceBlue
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label62.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label62.Location = New System.Drawing.Point(2, 89)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(110, 18)
        Me.Label62.TabIndex = 38
        Me.Label62.Text = "事業所情報保守"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label63
        '
        Me.Label63.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label63.Location = New System.Drawing.Point(4, 111)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(125, 27)
        Me.Label63.TabIndex = 40
        Me.Label63.Text = "事業所情報の登録/修正/削除を行います。"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.AliceBlue
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label64.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label64.Location = New System.Drawing.Point(2, 20)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(110, 18)
        Me.Label64.TabIndex = 48
        Me.Label64.Text = "新着情報"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.AliceBlue
        Me.Label65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label65.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label65.Location = New System.Drawing.Point(2, 138)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(123, 18)
        Me.Label65.TabIndex = 41
        Me.Label65.Text = "請求情報取込/送信"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label66.Location = New System.Drawing.Point(4, 322)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(125, 62)
        Me.Label66.TabIndex = 46
        Me.Label66.Text = "請求情報取込/送信画面で、取り込むファイルが格納されているフォルダを指定します。"
        '
        'Label67
        '
        Me.Label67.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label67.Location = New System.Drawing.Point(4, 160)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(125, 30)
        Me.Label67.TabIndex = 42
        Me.Label67.Text = "請求情報の取り込みと送信を行います。"
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.AliceBlue
        Me.Label68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label68.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label68.Location = New System.Drawing.Point(2, 299)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(110, 18)
        Me.Label68.TabIndex = 45
        Me.Label68.Text = "フォルダ設定"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.AliceBlue
        Me.Label69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label69.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label69.Location = New System.Drawing.Point(2, 190)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(124, 18)
        Me.Label69.TabIndex = 43
        Me.Label69.Text = "請求情報送信履歴"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label28.Location = New System.Drawing.Point(4, 318)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(125, 24)
        Me.Label28.TabIndex = 36
        Me.Label28.Text = "お知らせ情報の確認を行います。"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label29.Location = New System.Drawing.Point(4, 41)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(125, 47)
        Me.Label29.TabIndex = 36
        Me.Label29.Text = "最新バージョン、新着のお知らせ件数、最終送信結果の確認を行います。"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.AliceBlue
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label31.Location = New System.Drawing.Point(2, 298)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(110, 18)
        Me.Label31.TabIndex = 35
        Me.Label31.Text = "お知らせ情報"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.AliceBlue
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label32.Location = New System.Drawing.Point(2, 138)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(110, 18)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "事業所情報保守"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.AliceBlue
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label33.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label33.Location = New System.Drawing.Point(2, 20)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(110, 18)
        Me.Label33.TabIndex = 35
        Me.Label33.Text = "新着情報"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label34.Location = New System.Drawing.Point(4, 368)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(125, 49)
        Me.Label34.TabIndex = 30
        Me.Label34.Text = "請求情報取込/送信画面で、取り込むファイルが格納されているフォルダを指定します。"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.AliceBlue
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label35.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label35.Location = New System.Drawing.Point(2, 346)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(110, 18)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "フォルダ設定"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label36.Location = New System.Drawing.Point(4, 261)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(125, 42)
        Me.Label36.TabIndex = 28
        Me.Label36.Text = "送信結果の確認、取下げ、通知書類の取得を行います。"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.AliceBlue
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label37.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label37.Location = New System.Drawing.Point(2, 241)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(124, 18)
        Me.Label37.TabIndex = 27
        Me.Label37.Text = "請求情報送信履歴"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label38.Location = New System.Drawing.Point(4, 211)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(125, 37)
        Me.Label38.TabIndex = 26
        Me.Label38.Text = "請求情報の取り込みと送信を行います。"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.AliceBlue
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label39.Location = New System.Drawing.Point(2, 189)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(123, 18)
        Me.Label39.TabIndex = 25
        Me.Label39.Text = "請求情報取込/送信"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label40.Location = New System.Drawing.Point(4, 160)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(125, 31)
        Me.Label40.TabIndex = 24
        Me.Label40.Text = "事業所情報の登録/修正/削除を行います。"
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label41.Location = New System.Drawing.Point(4, 109)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(125, 34)
        Me.Label41.TabIndex = 23
        Me.Label41.Text = "代理人情報の登録/修正/削除を行います。"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.AliceBlue
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label42.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label42.Location = New System.Drawing.Point(2, 88)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(110, 18)
        Me.Label42.TabIndex = 21
        Me.Label42.Text = "代理人情報保守"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.AutoSize = true
        Me.Label43.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Blue
        Me.Label43.Location = New System.Drawing.Point(9, 4)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(109, 12)
        Me.Label43.TabIndex = 20
        Me.Label43.Text = "メニューについて"
        '
        'clsFormLeftMenu
        '
        Me.Controls.Add(Me.tabMenu)
        Me.Name = "clsFormLeftMenu"
        Me.Size = New System.Drawing.Size(145, 445)
        Me.tabMenu.ResumeLayout(false)
        Me.tabPage1.ResumeLayout(false)
        Me.GroupBox1.ResumeLayout(false)
        Me.gpbKihon.ResumeLayout(false)
        Me.gpbSettei.ResumeLayout(false)
        Me.gpbSeikyu.ResumeLayout(false)
        Me.gpbKihonHasDairinin.ResumeLayout(false)
        Me.tabPage2.ResumeLayout(false)
        Me.pnlDairinin.ResumeLayout(false)
        Me.pnlDairinin.PerformLayout
        Me.pnlJigyosho.ResumeLayout(false)
        Me.pnlJigyosho.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Public WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmdSystemLogout As TorneLix.TS.clsButtonMenu
    Friend WithEvents gpbSeikyu As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSoshinRireki As TorneLix.TS.clsButtonMenu
    Friend WithEvents cmdTorikomiSoshin As TorneLix.TS.clsButtonMenu
    Friend WithEvents gpbKihonHasDairinin As System.Windows.Forms.GroupBox
    Friend WithEvents cmdJigyosho As TorneLix.TS.clsButtonMenu
    Friend WithEvents cmdDairinin As TorneLix.TS.clsButtonMenu
    Friend WithEvents gpbSettei As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFolderSettei As TorneLix.TS.clsButtonMenu
    Friend WithEvents tabMenu As System.Windows.Forms.TabControl
    Friend WithEvents gpbKihon As System.Windows.Forms.GroupBox
    Friend WithEvents cmdJigyosho2 As TorneLix.TS.clsButtonMenu
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents pnlDairinin As Panel
    Friend WithEvents pnlJigyosho As Panel
    Friend WithEvents Label57 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents Label63 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents Label67 As Label
    Friend WithEvents Label68 As Label
    Friend WithEvents Label69 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmdOshirase As clsButtonMenu
    Public WithEvents cmdShinchaku As clsButtonMenu
End Class
