Imports TorneLix.TS
Imports Xunit
Imports Label = TorneLix.CM.clsLabeledEnumAttribute

Public Class VocabularyTests

    ' 呼び出し側の名前（別名）で引いたメッセージが、呼び出し側の引数どおりに組み立てられる
    <Fact>
    Public Sub MessagesByCallerNamesFormatTheirArguments()
        ' clsMaster の事業所番号桁数チェック（項目名と全角の桁数）
        Assert.Equal("事業所番号が不正です。" & vbCrLf & "１０桁の英数字を入力してください。",
                     clsMessage.gfnGetErrorMessage(ErrorMessage.E0040, "事業所番号", "１０"))
        ' clsError のシステムエラー（4引数）
        Assert.Equal("(システムエラー)" & vbCrLf & "X" & vbCrLf & "システムを再起動しても現象が解消されない場合は、電子請求ヘルプデスクにご連絡ください。" & vbCrLf & "エラーログの出力先は「C:\log」です。E",
                     clsMessage.gfnGetErrorMessage(ErrorMessage.ERR02_001, "X", "システムを再起動しても", "C:\log", "E"))
        ' 新着画面の自動通信間隔
        Assert.Equal("現在、電子請求受付システムが混み合っているため、新着情報の自動取得は30分間隔に制限されています。",
                     clsMessage.gfnGetInfomationMessage(InfomationMessage.I008, "30分間隔に"))
        ' 新しく書いた文言：新着情報のタイムアウト（~CR はラベルのまま clsDenshiSeikyuRenkei が変換する）
        Assert.Equal("通信がタイムアウトしました。~CR新着情報画面を表示し直してください。",
                     String.Format(Label.GetLabel(ErrorMessage.E0057), "新着情報画面を表示"))
        ' 確認メッセージの別名は同じ文言
        Assert.Equal(Label.GetLabel(QuestionMessage.Q5107), Label.GetLabel(QuestionMessage.S1CLM0002Q))
        ' GetLabel returns the label unformatted, with placeholders such as {0} left for the
        ' caller.
        Assert.Equal("{0}を選択してください。", Label.GetLabel(ErrorMessage.actionRequiredOne))
    End Sub

    ' 別名は既存コードが比較する値と同じで、ラベルも元のメンバーのもの
    <Fact>
    Public Sub JoinedNamesCarryTheComparedValueAndLabel()
        ' Enum members with the same underlying value compare equal, so any alias works wherever
        ' the original name is compared.
        Assert.Equal(ApplicationMode.StandAlone, ApplicationMode.TS)          ' clsSend は StandAlone と比較する
        Assert.Equal(ApplicationMode.StandAlone, ApplicationMode.Tandoku)
        Assert.NotEqual(ApplicationMode.TS, ApplicationMode.Normal)           ' 単位数表の配列は Normal のときだけ
        Assert.Equal("単独版", Label.GetLabel(ApplicationMode.SEIKYU))
        Assert.Equal(SoshinKubun.Real, SoshinKubun.NormalMode)
        Assert.NotEqual(SoshinKubun.Kesshi, SoshinKubun.Kakutei)              ' 本番・テストの両方を削除する
        ' CStr on an enum gives the underlying number as text, not the member name.
        Assert.Equal("4", CStr(SystemKubun.KaigoNyuryoku))                   ' サーバーへは CStr の数値で送る
        Assert.Equal("居宅介護", Label.GetLabel(ServiceShuruiJ.福祉用具貸与))
        Assert.Equal(JohoShubetsu.JougengakuKanrihyou, JohoShubetsu.KeikakuChosashoJohoGaiyou)
        Assert.Equal(Label.GetLabel(KoufuJoutai.Ari), Label.GetLabel(KoufuJoutai.Todokedesumi))
        ' When aliases share a value, Enum.ToString may return any of their names, so this checks
        ' that systemKbn comes back unchanged.
        Assert.Equal("systemKbn", RenkeiDataKey.systemKbn.ToString())
        ' 名前（ToString）をサーバー・ファイル名に使う列挙体は別名を持たない
        Assert.Equal("J111 J J11", String.Join(" ", ShikibetsuBango.J111, WorkMode.J, DataType.J11))
    End Sub

End Class
