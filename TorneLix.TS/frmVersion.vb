''' <summary>
''' Shows a version dialog. The constructor fills the caption, version, OS and runtime labels from
''' its arguments and the environment. Load rescales fonts on displays other than 96 DPI. OK closes
''' the dialog, while Alt+F4 is swallowed.
''' </summary>
Public Class frmVersion

    '**********************************************************************
    '* [機能]        コンストラクタ
    '* [戻り値]      なし
    '* [備考]
    '**********************************************************************
    Sub New(ByVal astrApplicationTitle As String, ByVal astrApplicationVersion As String)
        call InitializeComponent()
        ' Removes the " - {0}" placeholder before appending the suffix, so "App - {0}" becomes
        ' "App - バージョン情報".
        Me.Text = astrApplicationTitle.Replace(" - {0}", String.Empty) + " - バージョン情報"
        ' Here the placeholder is filled instead, so "App - {0}" with version 1.2 gives "App -
        ' [Version:1.2]".
        Me.lblVesionTitle.Text = string.Format(astrApplicationTitle,
                                            " [" + "Version:" + astrApplicationVersion + "]")

        'OSバージョン
        Try
            Me.lblOSVersion.Text = Environment.OSVersion.ToString()
        Catch ex As Exception
            'WindowsXPでは製品が取得できないエラーを出すみたい
            Me.lblOSVersion.Text = String.Empty
        End Try

        'システムバージョン
        Me.lblSystemVersion.Text = System.Reflection.Assembly.GetExecutingAssembly _
                .ImageRuntimeVersion.ToString()

    End Sub

    Private Sub frmVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Using myGraphics As Drawing.Graphics = Drawing.Graphics.FromHwnd(Me.Handle)

            '100%表示でない場合はフォントサイズを調整する
            If myGraphics.DpiX <> 96 Then
                ' The factor scales fonts back toward 96 DPI; at 120 DPI it is 96 / 120 = 0.8.
                Call TorneLix.TS.clsControl.gsbAdjustFontSize(Me, 96 / myGraphics.DpiX)
            End If
        End Using
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub frmFormBase_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'タイトルバー右上の×ボタンがdisableなので、Altキー押下時にF4を押してもウィンドウが閉じないよう無効化する
        If My.Computer.Keyboard.AltKeyDown AndAlso e.KeyCode = Keys.F4 Then
            ' Setting SuppressKeyPress also marks the key as handled, so the Alt+F4 press goes no
            ' further.
            e.SuppressKeyPress = True
        End If

    End Sub

End Class
