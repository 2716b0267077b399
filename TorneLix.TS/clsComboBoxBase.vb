' A ComboBox base that paints its own items, shows validation errors through its background color,
' moves focus on Enter, and adds its own selection events. An immediate event fires on every index
' change, and a confirmed event fires once a change counts as final. DropDown,
' SelectedIndexChanged, SelectionChangeCommitted and DropDownClosed share a snapshot index and a
' flag to decide when the confirmed event fires. A second snapshot taken in Validating is restored
' in LostFocus if the index moved in between. Tab is surfaced early as PreviewTabDown.
Imports System.ComponentModel

Partial Public Class clsComboBoxBase
    Inherits ComboBox
    Implements impValidatable

    ''' <summary>
    ''' エラーメッセージ
    ''' </summary>
    Private _errorMessage As String = ""

    ''' <summary>
    ''' 説明
    ''' </summary>
    Private _captionText As String = String.Empty
    ''' <summary>
    ''' 「Enter」押下で次のコントロールへの遷移の有無
    ''' </summary>
    Private _enterMove As Boolean = True

#Region " コンストラクタ "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' OwnerDrawFixed makes the control call the DrawItem handler below for each item and the
        ' edit area; without it that handler never runs.
        Me.DrawMode = DrawMode.OwnerDrawFixed
        ' Set in code because Font is hidden from designer serialization further down.
        Me.Font = New Font("ＭＳ ゴシック", 10.5!)
    End Sub

#End Region

#Region " プロパティー "
    Public Overloads Property Text As String Implements impValidatable.Text
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
        End Set
    End Property

    ''' <summary>
    ''' エラーが発生している時のエラーメッセージを取得、設定する(空白または未設定でエラーが解除されたものとする)
    ''' </summary>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Browsable(False)>
    Public Property ErrorMessage As String Implements impValidatable.ErrorMessage
        Get
            Return _errorMessage
        End Get
        Set(ByVal value As String)
            _errorMessage = value
            ' Null and empty both count as cleared and restore white; any other text, even a
            ' single space, turns the box bisque.
            If String.IsNullOrEmpty(value) Then
                BackColor = Color.White
            Else
                BackColor = Color.Bisque
            End If
        End Set
    End Property

    ''' <summary>
    ''' CaptionText プロパティ
    ''' </summary>
    Public Property CaptionText As String Implements impCaptionText.CaptionText
        Get
            Return _captionText
        End Get
        Set(ByVal Value As String)
            _captionText = Value
        End Set
    End Property

#End Region

#Region " メソッド "

    ''' <summary>
    ''' キーダウン時にEnterの動作(カーソル操作)をキャンセル
    ''' </summary>
    Private Sub Key_Down(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        ' With a DropDownList's list open, Enter is left to the list to pick the item, so no focus
        ' move happens.
        If Me.DropDownStyle = ComboBoxStyle.DropDownList AndAlso Me.DroppedDown AndAlso
                e.KeyCode = Keys.Enter Then
            Exit Sub
        End If
        ' Enter moves focus only when EnterMove is on, and SuppressKeyPress keeps the box from
        ' also handling the key. Shift+Enter goes to the previous control; the walk uses tab stops
        ' and nested children and wraps around.
        If e.KeyCode = Keys.Enter AndAlso _enterMove Then

            '↓リストボックスが開いている場合、Enterを無効にする
            e.SuppressKeyPress = True
            ' The cast needs the top-level control to be a Form.
            DirectCast(Me.TopLevelControl, Form).SelectNextControl(Me, Not e.Shift, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' 「Enter」押下で次のコントロールへの遷移の有無を取得、設定する
    ''' </summary>
    ''' <value>True:遷移する、False:遷移しない</value>
    <ComponentModel.Description("「Enter」押下で次のコントロールへの遷移の有無を設定します。(TRUE:遷移する / FALSE:遷移しない)")>
    <ComponentModel.DefaultValue(GetType(Boolean), "True")>
    <ComponentModel.Category("CUSTOM PROPERTY")>
    <ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <ComponentModel.Browsable(True)>
    Public Property EnterMove As Boolean
        Get
            Return _enterMove
        End Get

        Set(value As Boolean)
            _enterMove = value
        End Set
    End Property

    ''' <summary>
    ''' DropDownList形式で実行時の非アクティブ時文字色をフォントの色に変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub clsComboBoxBase_DrawItem(sender As Object, e As DrawItemEventArgs) Handles MyBase.DrawItem
        ' The background and focus rectangle come from the event args, so highlighting follows the
        ' item state while the text is drawn here.
        e.DrawBackground()
        Dim cmb As ComboBox = DirectCast(sender, ComboBox)
        Dim itemText As String
        ' Index -1 is the edit area with no item, so the box's own Text is drawn instead.
        If e.Index > -1 Then
            itemText = cmb.GetItemText(cmb.Items(e.Index))
        Else
            itemText = cmb.Text
        End If
        Dim itemBrush As Brush = New SolidBrush(e.ForeColor)
        ' Centers the text vertically: bounds 20 px high and text 14 px high give h = 3, so the
        ' text is drawn 3 px below the top; text taller than the bounds gives a negative offset.
        Dim h As Single = (e.Bounds.Height - e.Graphics.MeasureString(itemText, cmb.Font).Height) / 2
        e.Graphics.DrawString(itemText, cmb.Font, itemBrush, CSng(e.Bounds.X), CSng(e.Bounds.Y + h))
        itemBrush.Dispose()
        e.DrawFocusRectangle()
    End Sub

#End Region

#Region "(イベント)選択変更(1)即時 (2)確定後(選択肢をクリックor十字キーと入力Enter)"

    ''' <summary>
    ''' Sokuji fires on every index change; Kakuteigo fires only when a change counts as confirmed.
    ''' </summary>
    Public Event SelectionChangeSokuji(sender As Object, e As EventArgs)
    Public Event SelectionChangeKakuteigo(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Set once SelectionChangeCommitted has handled the current drop-down, so DropDownClosed
    ''' doesn't raise the confirmed event a second time.
    ''' </summary>
    Private IsRisedKakuteigo As Boolean = False
    Private SelectedIndexCurrent As Integer = -1
    Private Sub ComboBoxEx_DropDown(sender As Object, e As EventArgs) Handles MyBase.DropDown
        ' Snapshot taken as the list opens; DropDownClosed compares against it to see whether the
        ' pick changed.
        SelectedIndexCurrent = Me.SelectedIndex
        IsRisedKakuteigo = False
    End Sub
    Private Sub ComboBoxEx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MyBase.SelectedIndexChanged
        RaiseEvent SelectionChangeSokuji(sender, e)
        If DroppedDown Then
            '処理なし ＝ リスト選択中は確定と見なさない
        Else
            ' 上記意外（値設定・プルダウンからのキーボード入力移動・コードでの変更）は確定と見なす
            '     → 「SelectionChangeCommitted ⇒ DropDownClosed」のタイミングでイベントレイズしてしまうため
            RaiseEvent SelectionChangeKakuteigo(sender, e)
        End If
    End Sub
    Private Sub ComboBoxEx_DropDownCommited(sender As Object, e As EventArgs) Handles MyBase.SelectionChangeCommitted

        ' The flag is set even with the list closed, and only DropDown clears it.
        IsRisedKakuteigo = True
        ' With the list closed, SelectedIndexChanged raises the confirmed event itself.
        If DroppedDown Then
            RaiseEvent SelectionChangeKakuteigo(sender, e)
        End If
    End Sub
    Private Sub ComboBoxEx_DropDownClosed(sender As Object, e As EventArgs) Handles MyBase.DropDownClosed
        ' For example, index 1 when opened and 3 on close raises Sokuji again and, unless a commit
        ' already did so, Kakuteigo; an unchanged index raises nothing.
        If SelectedIndexCurrent <> Me.SelectedIndex Then
            '選択変更された（SelectionChangeCommitted 後 SelectedIndexChanged 後 DropDownClosedの順で呼出）
            RaiseEvent SelectionChangeSokuji(sender, e)
            If IsRisedKakuteigo Then
                '既に確定として取られている
            Else
                RaiseEvent SelectionChangeKakuteigo(sender, e)
            End If
        Else
            'そのままのため変更なし
        End If
    End Sub
#End Region

#Region "LostFocus(フォーカス移動時)も候補起因の選択変更反映"
    ''' <summary>
    ''' -1 means there is no snapshot to restore.
    ''' </summary>
    Private SelectedIndexValidating As Integer = -1
    Private Sub clsComboBoxBase_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        ' Cleared on entry so a snapshot from an earlier visit is never restored.
        SelectedIndexValidating = -1
    End Sub
    Private Sub clsComboBoxBase_Validating(sender As Object, e As EventArgs) Handles MyBase.Validating
        '※ LostFocus後に他イベントが入る場合がある　e.g.検索lostfocus時の子画面操作で親画面のコンボの値を操作する処理）
        SelectedIndexValidating = Me.SelectedIndex
    End Sub
    ''' <summary>
    ''' For example, the index is 2 at Validating, another handler sets it to 0 before LostFocus,
    ''' and it goes back to 2. A snapshot outside 0 to Count-1 is ignored.
    ''' </summary>
    Private Sub clsComboBoxBase_LostFocus(sender As Object, e As EventArgs) Handles MyBase.LostFocus
        ' Validated時点から他イベントで値が変わっていなければ、そこに戻す
        If 0 <= SelectedIndexValidating AndAlso SelectedIndexValidating < Me.Items.Count _
               AndAlso Me.SelectedIndex <> SelectedIndexValidating Then
            Me.SelectedIndex = SelectedIndexValidating
        End If
        ' Cleared so a later LostFocus without a new Validating restores nothing.
        SelectedIndexValidating = -1
    End Sub
    ''<Summary>
    ''TABキーを独自にイベント処理化
    ''</Summary>
    Public Event PreviewTabDown(sender As Object, e As EventArgs)
    Private Sub clsComboBoxBase_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles MyBase.PreviewKeyDown
        Select Case e.KeyCode
            Case Keys.Tab
                ' The PreviewKeyDownEventArgs is passed on typed as EventArgs; handlers can cast
                ' it back to read the modifier keys.
                RaiseEvent PreviewTabDown(sender, e)
            Case Else
                '処理無し
        End Select
    End Sub

#End Region
    ''' <summary>
    ''' Read-only and hidden from serialization so the font set in the constructor stays in effect.
    ''' </summary>
    <ComponentModel.ReadOnlyAttribute(True)>
    <ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property Font As Font
        Get
            Return MyBase.Font
        End Get
        Set(value As Font)
            MyBase.Font = value
        End Set
    End Property
End Class
