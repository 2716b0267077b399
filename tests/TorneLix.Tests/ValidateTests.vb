Imports System.IO
Imports System.Text
Imports TorneLix.TS
Imports Xunit

''' <summary>
''' 請求ファイルの取込チェックを、取込画面（frmTorikomiProgress）と同じ順に clsCsv → clsValidateFile で通す。
''' </summary>
Public Class ValidateTests
    Implements IDisposable

    ''' <summary>
    ''' Default office number. Rec uses it whenever _jigyoshoNo is Nothing.
    ''' </summary>
    Private Const JigyoshoNo As String = "1310000001"
    ''' <summary>
    ''' ThreadStatic keeps the theory's override on its own thread. Its Finally resets the value to
    ''' Nothing, so later Rec calls fall back to JigyoshoNo.
    ''' </summary>
    <ThreadStatic> Private Shared _jigyoshoNo As String
    ''' <summary>
    ''' Each test instance seeds its own master file. The constructor points clsTanisuhyoMaster at
    ''' it, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly _master As String = MasterTests.CreateSeededMaster()

    Public Sub New()
        clsTanisuhyoMaster.SetTanisuhyoMasterFilePath(_master)
        ' The cache is cleared after the path switch so rows from an earlier master are not
        ' reused.
        clsTanisuhyoMaster.ClearAllCache()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clsTanisuhyoMaster.ClearAllCache()
        File.Delete(_master)
    End Sub

    ''' <summary>項目数 n のデータレコード（先頭8項目は共通、以降は values で上書き）</summary>
    Friend Shared Function Rec(n As Integer, id As String, kind As String, ym As String, Optional jukyusha As String = "",
                               Optional values As Dictionary(Of Integer, String) = Nothing) As String
        ' f(n - 1) gives n fields, all set to "", so Join yields n - 1 commas; n = 20 gives 19.
        Dim f(n - 1) As String
        For i As Integer = 0 To n - 1 : f(i) = "" : Next
        ' Field 1 (the line number) stays empty here because Validate fills it. Index 5 is the
        ' city number and index 7 the recipient number.
        f(0) = "2" : f(2) = id : f(3) = kind : f(4) = ym : f(5) = "131016" : f(6) = If(_jigyoshoNo, JigyoshoNo) : f(7) = jukyusha
        If values IsNot Nothing Then
            ' Keys are zero-based indexes, so key 8 is the ninth item.
            For Each kv In values : f(kv.Key) = kv.Value : Next
        End If
        Return String.Join(",", f)
    End Function

    ''' <summary>コントロール・データ・エンドレコードを付けて Shift_JIS で書き（keep のパスならそこに残す）、取込チェックを通してエラー表を返す</summary>
    Friend Shared Function Validate(dataType As String, records As String(), Optional seikyuDate As String = "20240510",
                                    Optional control As String = Nothing, Optional jigyoshoNo As String = JigyoshoNo,
                                    Optional validator As clsValidateFile = Nothing, Optional keep As String = Nothing) As dstError.ErrorsDataTable
        Dim lines As New List(Of String)
        ' Default control record: field 3 is the record count, then come the data type and office,
        ' and last the first six characters of seikyuDate. For example, "20240510" gives "202405".
        lines.Add(If(control, String.Format("1,1,0,{0},{1},0,{2},0,1,{3}", records.Length, dataType, jigyoshoNo, seikyuDate.Substring(0, 6))))
        For i As Integer = 0 To records.Length - 1
            Dim f As String() = records(i).Split(","c)
            f(1) = CStr(i + 2)
            lines.Add(String.Join(",", f))
        Next
        ' The end record carries the total line count: records plus control plus end. Three
        ' records give "3,5".
        lines.Add("3," & (records.Length + 2))
        ' With keep, the file stays at the caller's path for later use. Otherwise a temp file is
        ' used and deleted in Finally.
        Dim path As String = If(keep, IO.Path.GetTempFileName())
        ' Every line ends with CRLF, including the last one.
        File.WriteAllText(path, String.Join(vbCrLf, lines) & vbCrLf, Encoding.GetEncoding("Shift_JIS"))
        Try
            ' A progress weight for this data type is registered before validation runs.
            clsProgress.FileWeights(dataType) = New clsProgress.clsValidateWeight(1, False)
            ' Passing in a validator lets its Errors and state build up across calls. The
            ' cross-file test relies on this for gfnYoshikiCheck.
            validator = If(validator, New clsValidateFile())
            validator.gfnValidateFile(path, dataType, jigyoshoNo, seikyuDate, "13", clsCsv.gfnGetCSVFileData(path))
            Return validator.Errors
        Finally
            If keep Is Nothing Then File.Delete(path)
        End Try
    End Function

    Friend Shared Function Rows(errors As dstError.ErrorsDataTable) As IEnumerable(Of dstError.ErrorsRow)
        Return errors.Rows.Cast(Of dstError.ErrorsRow)()
    End Function

    Private Shared Function Codes(errors As dstError.ErrorsDataTable) As String
        ' Each error becomes code:content:detail, so a failing assert shows every error found.
        Return String.Join(" ", Rows(errors).Select(Function(r) r.ErrorCode & ":" & r.ErrorNaiyo & ":" & r.ErrorJouhoShosai))
    End Function

    Private Shared Function Seikyusho(Optional kind02 As Dictionary(Of Integer, String) = Nothing) As String()
        ' Three records: J111 kinds 01 and 02, and J121 kind 01 with a recipient. Kind 02 gets
        ' item 9 = "11" unless kind02 replaces that dictionary.
        Return {Rec(20, "J111", "01", "202404"), Rec(20, "J111", "02", "202404", values:=If(kind02, New Dictionary(Of Integer, String) From {{8, "11"}})),
                Rec(40, "J121", "01", "202404", "1234567890")}
    End Function

    <Fact>
    Public Sub ValidFilePasses()
        ' 明細（03）は種の 111111（202404 は 263 単位）を 1 回：201810 以降の業務チェックが単位数表を引く
        Dim errors = Validate("J11", Seikyusho().Concat({Rec(15, "J121", "03", "202404", "1234567890", New Dictionary(Of Integer, String) From {{8, "111111"}, {9, "263"}, {10, "1"}, {11, "263"}})}).ToArray())
        Assert.True(errors.Count = 0, Codes(errors))
    End Sub

    <Fact>
    Public Sub UnclosedQuoteStaysInItsOwnLine()
        Dim path As String = IO.Path.GetTempFileName()
        Try
            File.WriteAllText(path, "a,""b" & vbCrLf & "c,d" & vbCrLf, Encoding.GetEncoding("Shift_JIS"))
            Dim rows = clsCsv.gfnGetCSVFileData(path)
            ' The unclosed quote is kept literally, and the CRLF still ends the record, so "c,d"
            ' is read as the next row.
            Assert.Equal({"a", """b"}, rows(0))
            Assert.Equal({"c", "d"}, rows(1))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub BrokenControlRecordIsRefused()
        ' The control record claims 5 records while Seikyusho supplies 3.
        Dim errors = Validate("J11", Seikyusho(), control:="1,1,0,5,J11,0," & JigyoshoNo & ",0,1,202405")
        Assert.Contains(Rows(errors), Function(r) r.ErrorCode = "TS011" AndAlso r.ErrorNaiyo.Contains("レコード件数"))
    End Sub

    <Fact>
    Public Sub WrongCodeValueIsRefused()
        ' Item 9 of the kind-02 record is set to a code value not in the code table.
        Dim errors = Validate("J11", Seikyusho(New Dictionary(Of Integer, String) From {{8, "99"}}))
        Assert.Contains(Rows(errors), Function(r) r.ErrorCode = "EA02" AndAlso r.ErrorJouhoShosai.Contains("「99」"))
    End Sub
    <Fact>
    Public Sub UnclaimableMonthIsRefused()
        ' 就労選択支援（48）は令和7年10月以降のサービス提供分から
        Dim errors = Validate("J11", Seikyusho(New Dictionary(Of Integer, String) From {{8, "48"}}))
        Assert.Contains(Rows(errors), Function(r) r.ErrorCode = "TS056" AndAlso r.ErrorNaiyo.Contains("令和7年09月以前") AndAlso r.TaishoHoho.Contains("令和7年10月以降"))
    End Sub

    <Fact>
    Public Sub BusinessCheckRefusesSummaryWithoutDetail()
        ' A kind-04 summary for service 11 with no kind-03 detail record.
        Dim records = Seikyusho().Concat({Rec(30, "J121", "04", "202404", "1234567890", New Dictionary(Of Integer, String) From {{8, "11"}})}).ToArray()
        Dim errors = Validate("J11", records)
        Assert.Contains(Rows(errors), Function(r) r.ErrorCode = "EE26" AndAlso r.ErrorJouhoShosai.Contains("「11」"))
    End Sub

    <Fact>
    Public Sub TrialUseCheckFlagsOnlyTheTrialUseLine()
        ' 体験利用（38項目目が 1）の明細だけが、単位数表に体験利用のサービスがない月の EF36 になる
        Dim records = {Rec(80, "J611", "01", "202404", "1234567890"),
                       Rec(80, "J611", "02", "202404", "1234567890", New Dictionary(Of Integer, String) From {{37, "1"}}),
                       Rec(80, "J611", "02", "202404", "1234567890")}
        Dim errors = Validate("J61", records)
        Assert.True(Rows(errors).Count(Function(r) r.ErrorCode = "EF36") = 1, Codes(errors))
    End Sub

    ''' <summary>基本情報（01）の項目数：請求書20、明細書40、計画20、上限額30、実績80</summary>
    Private Shared Function BasicColumns(id As String) As Integer
        ' Characters 2–3 of the id pick the width. "J411" → "41" → 30, "K112" → "11" → 20, and ids
        ' such as "J121" fall to 40.
        Select Case id.Substring(1, 2)
            Case "11", "21" : Return 20
            Case "41", "42" : Return 30
            Case "31", "32" : Return 20
            Case "61" : Return 80
            Case Else : Return 40
        End Select
    End Function

    ''' <summary>取込画面が扱う各データ種別の、事業所区分に合う交換情報の最小ファイルが定義どおりに読めて通る</summary>
    <Theory>
    <InlineData("J11", "1", "J111,J121")>
    <InlineData("J21", "4", "J211,J221")>
    <InlineData("J31", "3", "J311,J312")>
    <InlineData("J41", "1", "J411")>
    <InlineData("J41", "1", "J421")>
    <InlineData("J61", "1", "J611")>
    <InlineData("K11", "5", "K111,K112,K121,K122")>
    <InlineData("K21", "8", "K211,K221")>
    <InlineData("K31", "7", "K311")>
    <InlineData("K41", "5", "K411")>
    <InlineData("K41", "5", "K421")>
    <InlineData("K61", "5", "K611")>
    <InlineData("L11", "6", "L111,L121")>
    Public Sub EachDataTypePassesItsDefinition(dataType As String, kubun As String, ids As String)
        ' "13" + kubun + "0000001" makes ten digits; kubun "4" gives "1340000001".
        _jigyoshoNo = "13" & kubun & "0000001"
        Try
            ' 上限額管理（x41/x42）の基本情報は市町村番号（7項目目）・上限額管理事業所番号（8項目目）・受給者証番号（9項目目）と総費用額（14項目目）が必須、食事提供基準費用額（12項目目）は 202404 から 0 不可
            Dim jogen As New Dictionary(Of Integer, String) From {{6, "131016"}, {7, _jigyoshoNo}, {8, "1234567890"}, {11, "1445"}, {13, "1000"}}
            ' The jogen values apply only to ids whose second character is "4", that is, x41 and
            ' x42.
            Dim records = ids.Split(","c).Select(Function(id) Rec(BasicColumns(id), id, "01", "202404", "1234567890", If(id(1) = "4"c, jogen, Nothing))).ToArray()
            Dim errors = Validate(dataType, records, jigyoshoNo:=_jigyoshoNo)
            Assert.True(errors.Count = 0, Codes(errors))
        Finally
            _jigyoshoNo = Nothing
        End Try
    End Sub
    ''' <summary>定義の桁数・必須・コード表に反する項目は、定義が指すエラーコードで返る</summary>
    <Theory>
    <InlineData(7, "12345678901", "TS024")>
    <InlineData(7, "", "TS025")>
    <InlineData(9, "ｱｲｳ", "")>
    <InlineData(9, "漢字", "TS021")>
    Public Sub ColumnAgainstItsDefinition(column As Integer, value As String, code As String)
        Dim records = Seikyusho()
        ' The third record, the J121 basic record, is rebuilt with the one column under test.
        records(2) = Rec(40, "J121", "01", "202404", "1234567890", New Dictionary(Of Integer, String) From {{column, value}})
        Dim errors = Validate("J11", records)
        ' An empty code means the value must pass; half-width kana in index 9 is accepted.
        If code = "" Then
            Assert.True(errors.Count = 0, Codes(errors))
        Else
            Assert.Contains(Rows(errors), Function(r) r.ErrorCode = code AndAlso r.ErrorJouhoShosai.StartsWith("4行目 " & (column + 1) & "項目目"))
        End If
    End Sub
    <Fact>
    Public Sub CrossFileCheckWantsTheUpperLimitFile()
        ' 指定事業所（17項目目）が自事業所の明細書は、上限額管理結果票（J41）のファイルと一緒に送る
        Dim records = Seikyusho()
        ' Index 16, the designated office, is set to the sending office itself.
        records(2) = Rec(40, "J121", "01", "202404", "1234567890", New Dictionary(Of Integer, String) From {{16, JigyoshoNo}})
        Dim validator As New clsValidateFile()
        ' One validator is reused so the later J41 validation and gfnYoshikiCheck see this file's
        ' state.
        Assert.True(Validate("J11", records, validator:=validator).Count = 0)
        Dim files = {New clsSendData.FileInfo With {.FileType = DataType.J11}}
        ' With only the J11 file listed, the form check fails with PP20.
        Assert.False(validator.gfnYoshikiCheck(files, JigyoshoNo))
        Assert.Contains(Rows(validator.Errors), Function(r) r.ErrorCode = "PP20" AndAlso r.ErrorNaiyo.Contains("上限額管理結果"))
        ' 上限額管理結果票を添えれば通り、その市町村番号・受給者証番号・上限額管理事業所番号が取込明細（重複チェックキー）に出る
        Dim csv As String = IO.Path.GetTempFileName()
        Try
            Dim j411 = Rec(30, "J411", "01", "202404", values:=New Dictionary(Of Integer, String) From {{6, "131016"}, {7, JigyoshoNo}, {8, "1234567890"}, {11, "1445"}, {13, "1000"}})
            ' keep:=csv leaves the J41 file on disk so clsSend can read it below.
            Assert.True(Validate("J41", {j411}, validator:=validator, keep:=csv).Count = 0)
            Assert.True(validator.gfnYoshikiCheck({files(0), New clsSendData.FileInfo With {.FileType = DataType.J41}}, JigyoshoNo))
            Dim info As New clsSendData With {.JigyoshoNo = JigyoshoNo, .SeikyuFileArray = {New clsSendData.FileInfo With {.FileType = DataType.J41, .FilePath = csv}}}
            Assert.True(New clsSend().gfnSetSendData(info))
            Dim d = info.DuplicationCheckArray.Single()
            ' The duplication-check key is taken from the J41 record's indexes 6, 8 and 7.
            Assert.Equal({"131016", "1234567890", JigyoshoNo}, {d.ShichosonBango, d.JukyushashoBango, d.JogengakuKanriJigyoshoBango})
        Finally
            File.Delete(csv)
        End Try
    End Sub
End Class
