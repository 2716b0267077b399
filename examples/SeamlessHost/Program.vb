' 例: 連携モード（ApplicationMode.Seamless）のホスト。引数の 1 つ目で取込送信の画面を開くか SeamlessUtility を呼び出し、戻り値を表示する。
' 画面: TorikomiSoshin | SoshinRireki | Dairinin | Oshirase（各 事業所番号）
' 呼び出し: ClearAllSession | DeleteHistory 事業所番号 | GetShinchakuJoho 事業所番号 代理人 業務モード バージョン 自動通信 強制通信 [市町村番号,...]
'   | GetSaishinJoho 事業所番号 請求年月 都道府県番号 到達番号,... 代理人 [ユーザID] | Torisage 事業所番号 請求年月 都道府県番号 取下対象到達番号 到達番号,... 代理人 [ユーザID]
'   | GetTsuchiBunsho 事業所番号 請求年月 都道府県番号 通知書類番号,... 代理人 [ユーザID] | ConfirmTotatsu タイトル バージョン ファイル
'   | GetSoshinNichiji 事業所番号 到達番号 | IsDisplayTsushinIconForMnuMV | IsDisplayTsushinIconForMnuTN
Imports System.Windows.Forms
Imports TorneLix.TS

Module Program
    Sub Main(a As String())
        Application.EnableVisualStyles()
        Console.OutputEncoding = New Text.UTF8Encoding(False)
        ' Returns Nothing for an index past the last argument, so optional trailing arguments such
        ' as the user ID arrive as Nothing.
        Dim arg = Function(i As Integer) If(i < a.Length, a(i), Nothing)
        ' Splits one argument on commas without dropping empty entries: "1,2" gives two items and
        ' "1,,2" gives three. A missing argument gives Nothing rather than an empty list.
        Dim list = Function(i As Integer) If(i < a.Length, New List(Of String)(a(i).Split(","c)), Nothing)
        ' a(0) throws when the program gets no arguments. A first argument that matches no case
        ' ends the program without output.
        Select Case a(0)
            Case "TorikomiSoshin" : Open(New frmFormTorikomiSoshin, arg(1))
            Case "SoshinRireki" : Open(New frmFormSoshinRireki, arg(1))
            Case "Dairinin" : Open(New frmFormDairinin, arg(1))
            Case "Oshirase" : Open(New frmFormOshirase, arg(1))
            Case "ClearAllSession" : SeamlessUtility.ClearAllSession()
            Case "DeleteHistory" : Console.WriteLine(SeamlessUtility.DeleteHistory(arg(1)))
            Case "GetShinchakuJoho"
                ' CBool accepts strings such as "True" or "False". [Enum].Parse matches a WorkMode
                ' member name case-sensitively, or a numeric string.
                Dim r = SeamlessUtility.GetShinchakuJoho(arg(1), CBool(arg(2)), CType([Enum].Parse(GetType(WorkMode), arg(3)), WorkMode), arg(4), CBool(arg(5)), CBool(arg(6)), list(7))
                ' In a single-line If, every colon-separated statement belongs to the Then part,
                ' so nothing is printed when r is Nothing.
                If r IsNot Nothing Then Print(r.ShinchakuJoho) : Print(r.TaniSuuhyouKoushinJouhou) : Console.WriteLine("SaishuShutokuNichiji={0:yyyyMMddHHmmss} TsushinKankaku={1}", r.SaishuShutokuNichiji, r.TsushinKankaku)
            Case "GetSaishinJoho"
                Dim r = SeamlessUtility.GetSaishinJoho(arg(1), arg(2), arg(3), list(4), CBool(arg(5)), arg(6))
                If r IsNot Nothing Then Print(r.SeikyuuJouhou) : Print(r.TsuuchiBunshoJouhou) : Console.WriteLine("SaishuShutokuNichiji={0:yyyyMMddHHmmss}", r.SaishuShutokuNichiji)
            Case "Torisage"
                Dim r = SeamlessUtility.Torisage(arg(1), arg(2), arg(3), arg(4), list(5), CBool(arg(6)), arg(7))
                If r IsNot Nothing Then Print(r.SeikyuuJouhou) : Console.WriteLine("SaishuShutokuNichiji={0:yyyyMMddHHmmss}", r.SaishuShutokuNichiji)
            Case "GetTsuchiBunsho"
                Dim r = SeamlessUtility.GetTsuchiBunsho(arg(1), arg(2), arg(3), list(4), CBool(arg(5)), arg(6))
                If r IsNot Nothing Then Console.WriteLine("FileName={0} FileData={1} bytes", r.FileName, r.FileData.Length)
            Case "ConfirmTotatsu" : Console.WriteLine(SeamlessUtility.ConfirmTotatsu(arg(1), arg(2), arg(3)))
            Case "GetSoshinNichiji" : Console.WriteLine(SeamlessUtility.GetSoshinNichiji(arg(1), arg(2)))
            Case "IsDisplayTsushinIconForMnuMV" : Console.WriteLine(SeamlessUtility.IsDisplayTsushinIconForMnuMV())
            Case "IsDisplayTsushinIconForMnuTN" : Console.WriteLine(SeamlessUtility.IsDisplayTsushinIconForMnuTN())
        End Select
    End Sub

    ''' <summary>ログイン中の事業所（更新確認の事業所一覧にも）と、チュートリアル・入力事例の表示処理を渡して画面を開く。</summary>
    Private Sub Open(frm As frmFormBase, jigyoshoNo As String)
        ' Sets the shared login number before the form runs, so the form's JigyoshoNo falls back
        ' to it, and the same number becomes the one-item JigyosyoNoList.
        clsTSLoginData.LoginJigyoshoNo = jigyoshoNo
        frm.JigyosyoNoList = {jigyoshoNo}
        ' OfType only looks at the form's direct child controls, so a clsFormOshirase nested
        ' inside another container is not reached.
        For Each p As clsFormOshirase In frm.Controls.OfType(Of clsFormOshirase)()
            p.LoginJigyoshoNo = jigyoshoNo
        Next
        frm.DelegateShowTutorial = Sub() MessageBox.Show("チュートリアル", frm.Text)
        frm.DelegateShowInputExample = Sub() MessageBox.Show("入力事例", frm.Text)
        ' Blocks until the form closes, and the program ends after that.
        Application.Run(frm)
    End Sub

    Private Sub Print(t As DataTable)
        For Each r As DataRow In t.Rows
            ' Prints one line per row as "Column=value" pairs; a DBNull cell prints as an empty
            ' value.
            Console.WriteLine(String.Join(" ", t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName & "=" & r(c).ToString())))
        Next
    End Sub
End Module
