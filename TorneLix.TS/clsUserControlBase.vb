' Base user control that fixes the font to 10 pt ＭＳ ゴシック and hides it from the designer, so
' derived controls do not store their own font. On load, it looks for a parent form of type
' `frmFormBase` or `frmChildFormBase`. If one is found, it walks every nested control and wires
' the `Enter` and `Leave` events of buttons, text boxes, combos and masked text boxes to that
' form's status-bar set and reset methods. The wiring relies on `ParentForm` already being
' available when `Load` fires.
Imports System.ComponentModel

' -----------------------------------------------------------------------------------
' <summary>コントロールの基底クラス</summary>
' <remarks></remarks>
' -----------------------------------------------------------------------------------
<ToolboxItem(False)>
Public Class clsUserControlBase
    Public Sub New()
        MyBase.New()
        ' 初期化処理は InitializeComponent の呼び出しの後で行ってください。
        InitializeComponent()

        ' Set after `InitializeComponent`, so it overrides any font the designer code assigned.
        Me.Font = New Font("ＭＳ ゴシック", 10)

    End Sub

    ''' <summary>
    ''' Read-only in the property grid and hidden from designer serialization, so forms using the
    ''' control never write a font of their own into designer code.
    ''' </summary>
    <DefaultValue(GetType(Font), "ＭＳ ゴシック, 10pt")>
    <[ReadOnly](True)>
    <DesignerSerializationVisibility(
        ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overrides Property Font As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
        End Set
    End Property

    Private Sub clsUserControlBase_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        '=====FORM_PATTERN=====
        ' フレームワークで利用している画面清掃パターン用の処理
        ' 画面上のコントロールにフォーカスがあたっかた時にステータスバー文言書き換えの
        ' イベントを張る
        Dim frmMyForm As frmFormBase = TryCast(Me.ParentForm, frmFormBase)
        ' Nothing is wired when the control is not on an `frmFormBase` at load time.
        If Not frmMyForm Is Nothing Then
            ' `gfnGetAllControls(Me)` supplies the controls to wire. Only the four base control
            ' types below get status-bar handlers; others, such as labels, are skipped.
            For Each ctlControl In clsControl.gfnGetAllControls(Me)
                If TypeOf ctlControl Is clsButtonBase Then
                    AddHandler ctlControl.Enter, AddressOf frmMyForm.gsbSetStatusBarText
                    AddHandler ctlControl.Leave, AddressOf frmMyForm.gsbResetStatusBarText

                ElseIf TypeOf ctlControl Is clsTextBoxBase Then
                    AddHandler ctlControl.Enter, AddressOf frmMyForm.gsbSetStatusBarText
                    AddHandler ctlControl.Leave, AddressOf frmMyForm.gsbResetStatusBarText

                ElseIf TypeOf ctlControl Is clsComboBoxBase Then
                    AddHandler ctlControl.Enter, AddressOf frmMyForm.gsbSetStatusBarText
                    AddHandler ctlControl.Leave, AddressOf frmMyForm.gsbResetStatusBarText

                ElseIf TypeOf ctlControl Is clsMaskedTextBoxBase Then
                    AddHandler ctlControl.Enter, AddressOf frmMyForm.gsbSetStatusBarText
                    AddHandler ctlControl.Leave, AddressOf frmMyForm.gsbResetStatusBarText

                End If
            Next
        End If

        ' 子画面用
        Dim frmMyChildForm As frmChildFormBase = TryCast(Me.ParentForm, frmChildFormBase)
        ' Checked separately from the main-form case, with the same four control types wired to
        ' the child form's methods.
        If Not frmMyChildForm Is Nothing Then
            For Each ctlControl In clsControl.gfnGetAllControls(Me)
                If TypeOf ctlControl Is clsButtonBase Then
                    AddHandler ctlControl.Enter, AddressOf frmMyChildForm.gsbSetStatusBarText
                    AddHandler ctlControl.Leave, AddressOf frmMyChildForm.gsbResetStatusBarText

                ElseIf TypeOf ctlControl Is clsTextBoxBase Then
                    AddHandler ctlControl.Enter, AddressOf frmMyChildForm.gsbSetStatusBarText
                    AddHandler ctlControl.Leave, AddressOf frmMyChildForm.gsbResetStatusBarText

                ElseIf TypeOf ctlControl Is clsComboBoxBase Then
                    AddHandler ctlControl.Enter, AddressOf frmMyChildForm.gsbSetStatusBarText
                    AddHandler ctlControl.Leave, AddressOf frmMyChildForm.gsbResetStatusBarText

                ElseIf TypeOf ctlControl Is clsMaskedTextBoxBase Then
                    AddHandler ctlControl.Enter, AddressOf frmMyChildForm.gsbSetStatusBarText
                    AddHandler ctlControl.Leave, AddressOf frmMyChildForm.gsbResetStatusBarText

                End If
            Next
        End If

    End Sub

End Class
