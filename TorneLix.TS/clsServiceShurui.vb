' A composite control that shows a name label, a status label and a detail button, and passes the
' button's click on to its host. Each property setter stores its value and then restyles the child
' controls directly. The name label is filled from the enum label of ServiceShuruiJ or
' ServiceShuruiK, depending on ServiceMode. Because of this, ServiceMode must be assigned before
' either of those two properties.
Option Strict On

Imports System.ComponentModel

<ToolboxItem(True)>
Public Class clsServiceShurui
    Inherits clsUserControlBase

#Region "イベント定義"

    Public Event DetailButtonClick(sender As Object, e As EventArgs)

    Private Sub cmdServiceDetail_Click(sender As Object, e As EventArgs) Handles cmdServiceDetail.Click

        ' Me replaces the inner button as sender, so handlers receive this control and can read
        ' its properties.
        RaiseEvent DetailButtonClick(Me, e)

    End Sub

#End Region

#Region "プロパティ定義"

    '**********************************************************************
    ' 機能　　 ：該当処遇軽減事業種別を処遇軽減事業種別J/Kのいづれかに設定する
    ' 補足　　 ：サービス種別区分(ServiceMode)によって代入先を変えます。
    ' 　　　　   注意！setに使用する場合、先に「サービス種別区分」を設定して下さい。
    '**********************************************************************

    Private _ServiceMode As ServiceMode = ServiceMode.J

    Public Property ServiceMode() As ServiceMode
        Get
            Return _ServiceMode
        End Get
        Set(ByVal Value As ServiceMode)
            ' Changing the mode does not refresh the name label; reassign ServiceShuruiJ or
            ' ServiceShuruiK afterwards so the text matches the new mode.
            _ServiceMode = Value
        End Set
    End Property

    Private _ServiceShuruiJ As ServiceShuruiJ

    Public Property ServiceShuruiJ() As ServiceShuruiJ
        Get
            Return _ServiceShuruiJ
        End Get
        Set(ByVal Value As ServiceShuruiJ)
            ' The value is stored even when ServiceMode is K. In that case the label keeps its
            ' previous text, so ServiceMeiSho and the getter can disagree.
            _ServiceShuruiJ = Value

            ' 表示用ラベルのテキスト設定
            Select Case ServiceMode
                Case ServiceMode.J
                    ' J票の処遇軽減事業種別の場合

                    lblServiceShurui.Text = clsLabeledEnumAttribute.GetLabel(_ServiceShuruiJ)

            End Select
        End Set
    End Property

    Private _ServiceShuruiK As ServiceShuruiK

    Public Property ServiceShuruiK() As ServiceShuruiK
        Get
            Return _ServiceShuruiK
        End Get
        Set(ByVal Value As ServiceShuruiK)
            ' As with ServiceShuruiJ, the label is updated only when ServiceMode is K; otherwise
            ' only the field changes.
            _ServiceShuruiK = Value

            ' 表示用ラベルのテキスト設定
            Select Case ServiceMode
                Case ServiceMode.K
                    ' K票の処遇軽減事業種別の場合

                    lblServiceShurui.Text = clsLabeledEnumAttribute.GetLabel(_ServiceShuruiK)

            End Select
        End Set
    End Property

    ''' <summary>
    ''' サービス種別を読み取り専用で取得します
    ''' </summary>
    ''' <returns></returns>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <[ReadOnly](True)>
    Public ReadOnly Property ServiceMeiSho() As String
        Get
            ' The label text is the only source, so this returns the last label set under a
            ' matching mode, or the designer's text if none was set.
            Return Me.lblServiceShurui.Text
        End Get
    End Property

    ''' <summary>
    ''' The field initializer does not run the setter, so the child controls keep their designer
    ''' styling until Mode is first assigned.
    ''' </summary>
    Private _Mode As Mode = Mode.NashiAndRecordNashi

    Public Property Mode() As Mode
        Get
            Return _Mode
        End Get
        Set(ByVal value As Mode)
            _Mode = value

            ' Only the Hihyouji case changes the button's Visible property, the control's TabStop
            ' and the panel colour. The other cases leave those values as they were.
            Select Case value

                Case Mode.Ari

                    lblServiceShurui.ForeColor = Color.Black

                    lblServiceShuruiUmu.Text = "有り"
                    lblServiceShuruiUmu.BackColor = Color.FromArgb(255, 192, 255)

                    cmdServiceDetail.Enabled = True

                Case Mode.NashiAndRecordAri

                    lblServiceShurui.ForeColor = Color.Black

                    lblServiceShuruiUmu.Text = "無し"
                    lblServiceShuruiUmu.BackColor = Color.FromArgb(192, 255, 255)

                    cmdServiceDetail.Enabled = True

                Case Mode.NashiAndRecordNashi

                    lblServiceShurui.ForeColor = Color.Black

                    lblServiceShuruiUmu.Text = "無し"
                    lblServiceShuruiUmu.BackColor = Color.White

                    cmdServiceDetail.Enabled = True

                ' The name text takes the same colour as the status label's background.
                Case Mode.Hihyouji

                    lblServiceShurui.ForeColor = Color.FromArgb(224, 224, 224)

                    lblServiceShuruiUmu.Text = ""
                    lblServiceShuruiUmu.BackColor = Color.FromArgb(224, 224, 224)

                    cmdServiceDetail.Visible = False
                    Me.TabStop = False

                    pnlBlank.BackColor = Color.FromArgb(224, 224, 224)

                ' Unlike Hihyouji, the button stays visible but cannot be clicked, and TabStop is
                ' unchanged.
                Case Mode.Mukou

                    lblServiceShurui.ForeColor = Color.FromArgb(224, 224, 224)

                    lblServiceShuruiUmu.Text = ""
                    lblServiceShuruiUmu.BackColor = Color.FromArgb(224, 224, 224)

                    cmdServiceDetail.Enabled = False

            End Select

        End Set
    End Property

    Private _meishouFontSize As MeishouFontSize = MeishouFontSize.Normal

    Public Property MeishouFontSize As MeishouFontSize
        Get
            Return _meishouFontSize
        End Get
        Set(ByVal value As MeishouFontSize)
            _meishouFontSize = value

            ' 名称欄のフォントサイズの設定
            Select Case value

                Case MeishouFontSize.Small

                    lblServiceShurui.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)

                Case MeishouFontSize.Normal

                    lblServiceShurui.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)

            End Select

        End Set
    End Property

#End Region

End Class
