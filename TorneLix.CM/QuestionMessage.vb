''' <summary>
''' 質問メッセージクラス 
''' </summary>
''' <remarks></remarks>
Public Enum QuestionMessage
    <clsLabeledEnum("{0}をキャンセルします。~CRよろしいですか？")> Q1003
End Enum
