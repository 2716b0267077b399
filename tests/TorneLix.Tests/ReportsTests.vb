Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TorneLix.TS
Imports Xunit

''' <summary>
''' 帳票（取込エラーリスト）の PDF 保存と到達結果確認画面。PDF の文字は Ghostscript (txtwrite) で取り出して確かめる。
''' </summary>
Public Class ReportsTests

    Private Shared Function PdfText(path As String) As String
        ' txtwrite writes the page text to stdout ("-"), read as UTF-8. -q, -dNOPAUSE and -dBATCH
        ' make gs run without prompts and exit when done.
        Dim info As New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -sOutputFile=- """ & path & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using p As Process = Process.Start(info)
            ' Reading to the end before WaitForExit means a full output pipe can't leave gs
            ' waiting.
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>エラーリストの PDF は、画面と同じ並び（市町村番号・受給者証番号…順）の行と見出しを持つ。代理人は代理人ありのときだけ出る。</summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ErrorListPdfHoldsItsRowsInScreenOrder(dairinin As Boolean)
        Dim errors As New dstError
        ' 2000000002 is added before 1000000001, so the order in the PDF comes from sorting and
        ' not from insertion.
        For Each values In {({"131016", "2000000002", "EA21", "サービス提供年月が請求年月より後です。"}),
                            ({"131016", "1000000001", "EB03", "受給者証番号の桁数が誤っています。"})}
            Dim row As dstError.ErrorsRow = errors.Errors.NewErrorsRow()
            row.ShichosonBango = values(0) : row.JukyushashoBango = values(1) : row.ErrorCode = values(2) : row.ErrorNaiyo = values(3)
            ' Fields shared by both rows, so only the fields in values differ between them.
            row.SoshinKahi = "×" : row.Shubetsu = "明" : row.ShubetsuSortKey = "2" : row.ServiceTeikyoNengetsu = "202404"
            row.ServiceTeikyoNengetsuWareki = "令和06年04月" : row.ServiceShurui = "22"
            errors.Errors.AddErrorsRow(row)
        Next
        ' The panel is never shown; only the properties the edit method reads are set, and
        ' DairininFlag comes from the theory.
        Dim panel As New clsFormTorikomiError With {.DataSetError = errors, .SoshinInfo = New clsSendData With {
            .JigyoshoNo = "1310000001", .JigyoshoName = "さくら事業所", .SeikyuDate = "20240501", .KokuhoRengokaiCode = "13",
            .KokuhoRengokaiName = "東京都国民健康保険団体連合会", .DairininFlag = dairinin, .DairininName = "代理太郎"}}
        Dim report As New rptTorikomiError
        ' 保存ボタンと同じく帳票を編集して PDF に出す（保存ダイアログを除く）
        GetType(clsFormTorikomiError).GetMethod("psbTorikomiErroListEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(panel, {report})
        ' GetTempFileName creates an empty file, and ExportToDisk writes the PDF over it.
        Dim path As String = IO.Path.GetTempFileName()
        report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, path)

        ' The text is extracted before the temporary PDF is deleted.
        Dim text As String = PdfText(path)
        File.Delete(path)
        For Each expected In {"請求情報取込エラーリスト", "さくら事業所", "1310000001", "東京都国民健康保険団体連合会", "エラー内容",
                              "受給者証番号の桁数が誤っています。", "サービス提供年月が請求年月より後です。"}
            Assert.Contains(expected, text)
        Next
        Assert.True(text.IndexOf("1000000001") < text.IndexOf("2000000002"))
        ' The agent's name appears exactly when DairininFlag is True.
        Assert.Equal(dairinin, text.Contains("代理太郎"))
    End Sub

    ''' <summary>送信内容一覧の PDF は、送信する明細を識別番号・提供年月・…・受給者証番号順に番号を振って持ち、送信済みのものには到達番号を添える。</summary>
    <Fact>
    Public Sub SendDetailListPdfHoldsTheNumberedRowsToBeSent()
        Dim info As New clsSendData With {.JigyoshoNo = "1310000001", .JigyoshoName = "さくら事業所", .SeikyuDate = "20240501",
            .KokuhoRengokaiCode = "13", .KokuhoRengokaiName = "東京都国民健康保険団体連合会", .DairininFlag = False,
            .DataCountArray = {New clsSendData.DataCountInfo With {.ShikibetsuBango = ShikibetsuBango.J121, .TeikyoDate = "202404"}},
            .DuplicationCheckArray = {
                New clsSendData.DuplicationCheckInfo With {.ShikibetsuBango = ShikibetsuBango.J121, .TeikyoDate = "202404", .ShichosonBango = "131016", .JukyushashoBango = "2000000002"},
                New clsSendData.DuplicationCheckInfo With {.ShikibetsuBango = ShikibetsuBango.J121, .TeikyoDate = "202404", .ShichosonBango = "131016", .JukyushashoBango = "1000000001", .TotatsuBango = "T2024040100007"}}}
        Dim report As New rptTorikomiDetailInfo
        ' 保存ボタンと同じく帳票を編集して PDF に出す（保存ダイアログを除く）
        GetType(clsFormSoshinKakunin).GetMethod("psbTorikomiDetailInfoListEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New clsFormSoshinKakunin With {.SoshinInfo = info}, {report})
        Dim path As String = IO.Path.GetTempFileName()
        report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, path)

        Dim text As String = PdfText(path)
        File.Delete(path)
        ' The document name is whatever clsSendData derives for the J121 count entry, so the test
        ' does not repeat it.
        For Each expected In {"請求情報送信内容一覧", "さくら事業所", info.DataCountArray(0).SyoruiName, "T2024040100007"}
            Assert.Contains(expected, text)
        Next
        ' (?m) lets ^ match at every line start: row 1 must hold 1000000001 and row 2 must hold
        ' 2000000002.
        Assert.Matches("(?m)^\s*1\s.*1000000001", text)
        Assert.Matches("(?m)^\s*2\s.*2000000002", text)
    End Sub

    ''' <summary>到達結果確認画面は、保存した T01_RESULT の画面 HTML から到達番号の注意書きを除き、保存ボタンがあれば差し替えて、画面いっぱいに表示する。閉じると一時ファイルを消す。</summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ArrivalResultScreenShowsTheStoredPage(withSaveButton As Boolean)
        ' The caution text; the test checks that 必ず控える is gone from the shown page.
        Dim notice As String = "「到達番号」は、この後の取扱状況を照会する時などに必須となりますので、内容を確認の上、<strong>【印刷】</strong>ボタンにより印刷するか、メモに取るなどして、必ず控えるようにしてください。"
        Dim html As String = "<html><body><h1>到達結果</h1><p>到達番号：T2024050100001</p><p>" & notice & "</p>" &
                             If(withSaveButton, "<input type=""button"" value=""保存"" onClick=""return document.execCommand('SaveAs')"">", "") & "</body></html>"
        Dim resultFile As String = Path.Combine(Path.GetTempPath(), "T01_RESULT_" & Guid.NewGuid().ToString("N") & ".xml")
        ' gamenHtml holds the page as Base64 of its UTF-8 bytes.
        File.WriteAllText(resultFile, "<?xml version=""1.0"" encoding=""utf-8""?><Kekka><totatsuBango>T2024050100001</totatsuBango><gamenHtml>" &
                          Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(html)) & "</gamenHtml></Kekka>")
        ' File the screen writes the page to and shows; it must be gone once the form closes.
        Dim shown As String = Path.Combine(Environment.GetEnvironmentVariable("TEMP"), "SendConfirmResponse.html")
        Using form As New Form()
            Dim screen As New clsFormTotatsuKekkaKakunin With {.FilePath = resultFile}
            form.Controls.Add(screen)
            form.Show()
            ' DoEvents lets Load run and write the page before it is read.
            Application.DoEvents()

            Dim page As String = File.ReadAllText(shown)
            Assert.Contains("T2024050100001", page)
            Assert.DoesNotContain("必ず控える", page)
            Assert.Equal(withSaveButton, page.Contains("onClick=""saveHtml()"""))
            Assert.Equal(withSaveButton, page.Contains("function saveHtml()"))
            Dim browser = screen.Controls.OfType(Of Microsoft.Web.WebView2.WinForms.WebView2)().Single()
            Assert.Equal(shown, browser.Source.LocalPath)
            ' 表示欄は到達番号を持ち、ブラウザ欄の大半を占める（空白の画面にならない）
            Dim view As TextBoxBase = browser.Controls.OfType(Of TextBoxBase)().Single()
            Assert.Contains("T2024050100001", view.Text)
            ' Integer division: with a 400-pixel browser, the view must be taller than 200.
            Assert.True(view.Height > browser.Height \ 2, $"表示欄の高さ {view.Height} / {browser.Height}")
            form.Close()
        End Using
        Assert.False(File.Exists(shown))
        ' The screen deletes only its own page file, so the test removes the result file itself.
        File.Delete(resultFile)
    End Sub

End Class
