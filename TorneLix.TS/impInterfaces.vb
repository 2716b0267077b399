''' <summary>メニューから開く画面部品</summary>
Public Interface impFormControl
    Property Title As String
    Sub gsbInit()
End Interface

''' <summary>未保存の変更を持つ画面部品</summary>
Public Interface impExistsChangeData
    ReadOnly Property ExistsChangeData As Boolean
    Sub SetFocusOfDialogCancel()
End Interface

''' <summary>メッセージに使う項目名を持つ部品</summary>
Public Interface impCaptionText
    Property CaptionText As String
End Interface

''' <summary>入力チェックの対象となる部品</summary>
Public Interface impValidatable
    Inherits impCaptionText
    Property Text As String
    ''' <summary>
    ''' frmFormBase.gsbSetStatusBarText shows a non-empty ErrorMessage with the error icon, with
    ''' CrLf removed, in place of the caption message.
    ''' </summary>
    Property ErrorMessage As String
End Interface
