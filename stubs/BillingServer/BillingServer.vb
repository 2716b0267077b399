' 請求受付サーバー（電子請求受付システム）の代わりに動く小さな HTTP サーバー。
' Stand-in for the remote billing server that every online job of the program reaches through
' clsConstNetwork.URL. Start: BillingServer.exe <port> <data folder>; it listens on 127.0.0.1 only.
' The data folder holds its state: state.xml (tables User, Asset, Oshirase, Kidoku, Seikyuu,
' TsuuchiBunsho, Setting; columns below), files/ (assets, attachments, documents, received billings),
' tenken/<jigyoushoNo>_<seikyuuNengetsu>_<seikyusakiCode>/<ToutatsuBangou>_<ToutatsuNichiji>/*.xml
' (pre-check data: each received billing's duplication-check keys, its CheckInfo.XML) and, as the
' maintenance switch, a file "maintenance" holding the code to answer with.
' Requests: form posts (or GETs) with uji.verb=doUketsukeRenkei and shoriMei=<ProcessName>; replies are
' XML DataSets (ShoriKekkaJouhou + the tables the callers read) or file bytes. A billing is received as
' shoriMei=seikyuuJouhouSoushin with jigyoushoNo, seikyuuNengetsu, seikyusakiCode, fileMei and fileData
' (Base64); the reply is an arrival-result HTML page whose element id="totatsuBangou" holds the number.
' New arrivals (shoriMei=shinchakuJouhouShutoku) answer the program's latest version, each user's new notices and,
' as TaniSuuhyouKoushinJouhou, for each city that shichousonBangou names (number[:version the client holds]) the
' newest city master asset (ShisanKubun 13, file in files/) that is newer than that version (any, without one).
Imports System.Collections.Specialized
Imports System.IO.Compression
Imports System.Web

Module Server
    Private ReadOnly Schema As String()() = {
        New String() {"User", "UserId", "Password", "PasswordKigen", "LoginChu"},
        New String() {"Asset", "ShisanKubun", "ShichousonBangou", "ShichousonMei", "KenCode", "Version", "FileMei", "SystemKubun",
                      "UpdateKubun", "MessageHyoujiFlag", "InstallKahiKubun", "MasterKoushinNengappi"},
        New String() {"Oshirase", "OshiraseBangou", "UserId", "OshiraseShikibetsuKubun", "OshiraseCategoryCode", "OshiraseCategoryMei",
                      "OshiraseSubCategoryMei", "Title", "OshiraseNaiyou", "TeijiKaishibi", "TeijiShuuryoubi", "KoushinNichiji",
                      "JitsuKoushinNichiji", "KoushinUserCode", "SagyouIraiFlag", "SakujoFlag",
                      "TenpuFileMei1", "TenpuFileMei2", "TenpuFileMei3", "TenpuFileMei4", "TenpuFileMei5"},
        New String() {"Kidoku", "UserId", "OshiraseBangou", "KoushinNichiji"},
        New String() {"Seikyuu", "ToutatsuBangou", "ToutatsuNichiji", "UserId", "JigyoushoBangou", "SeikyuuNengetsu", "SeikyusakiCode",
                      "FileMei", "KihonStatusMei", "SubStatusMei"},
        New String() {"TsuuchiBunsho", "TsuuchiBunshoBangou", "JigyoushoBangou", "SeikyuuNengetsu", "SeikyusakiCode", "ShoruiMei",
                      "DataTypeMei", "ShokuinHakkouNichiji", "JuryouKakuninJoutaiCode", "JuryouKakuninJoutaiMei", "JuryouKakuninNichiji", "FileMei"},
        New String() {"Setting", "SeikyuuKikannaiTsuushinKankaku", "SeikyuuKikangaiTsuushinKankaku"}}

    Private dataDir As String
    Private baseUrl As String
    Private db As New DataSet("BillingServer")

    Sub Main(args As String())
        baseUrl = "http://127.0.0.1:" & CInt(args(0)) & "/"
        dataDir = Path.GetFullPath(args(1))
        For Each t As String() In Schema
            db.Tables.Add(t(0))
            For i As Integer = 1 To t.Length - 1
                db.Tables(t(0)).Columns.Add(t(i))
            Next
        Next
        If File.Exists(StatePath) Then db.ReadXml(StatePath, XmlReadMode.IgnoreSchema)
        Dim listener As New HttpListener
        listener.Prefixes.Add(baseUrl)
        listener.Start()
        Console.WriteLine("BillingServer: " & baseUrl & " data " & dataDir)
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Handle(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
                ctx.Response.StatusCode = 500
            End Try
            ctx.Response.Close()
        Loop
    End Sub

    Private Function StatePath() As String
        Return Path.Combine(dataDir, "state.xml")
    End Function

    Private Sub Save()
        db.WriteXml(StatePath)
    End Sub

    Private Sub Handle(ctx As HttpListenerContext)
        Dim p As NameValueCollection = HttpUtility.ParseQueryString(ctx.Request.Url.Query, Encoding.UTF8)
        If ctx.Request.HasEntityBody Then
            Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                p.Add(HttpUtility.ParseQueryString(r.ReadToEnd(), Encoding.UTF8))
            End Using
        End If
        Console.WriteLine(Now.ToString("HH:mm:ss ") & ctx.Request.HttpMethod & " " & ctx.Request.Url.AbsolutePath & " " & V(p, "shoriMei") & " " & V(p, "userId"))

        Dim maintenance As String = Path.Combine(dataDir, "maintenance")
        If File.Exists(maintenance) Then
            Send(ctx, "text/html; charset=utf-8", Encoding.UTF8.GetBytes("<html><body>コード：" & HttpUtility.HtmlEncode(File.ReadAllText(maintenance).Trim()) &
                 "<br>ご迷惑をお掛けしています。現在メンテナンス中です。</body></html>"))
            Return
        End If
        If ctx.Request.Url.AbsolutePath.EndsWith("/file") Then
            If Not SendFile(ctx, V(p, "name")) Then ctx.Response.StatusCode = 404
            Return
        End If

        Dim reply As New DataSet("Response")
        Dim user As DataRow = Nothing
        Dim shoriMei As String = V(p, "shoriMei")
        If V(p, "uji.verb") <> "doUketsukeRenkei" Then
            Result(reply, "0003", "S1CMM0016S", "受け付けられない要求です。")
        ElseIf shoriMei = "updateKakunin" Then
            UpdateKakunin(p, reply)
        ElseIf shoriMei = "shisanDownload" Then
            ShisanDownload(p, reply)
        ElseIf shoriMei = "shinchakuJouhouShutoku" Then
            Shinchaku(p, reply)
        Else
            user = Login(p, reply)
        End If
        If user IsNot Nothing Then
            Select Case shoriMei
                Case "oshiraseJouhouShutoku" : Oshirase(p, F(user, "UserId"), reply)
                Case "tenpuFileDownload" : If Tenpu(ctx, p, F(user, "UserId"), reply) Then Return
                Case "kidokuKoushin" : Kidoku(p, F(user, "UserId"), reply)
                Case "saishinJouhouShutoku" : Saishin(p, reply)
                Case "seikyuuTorisage" : Torisage(p, reply)
                Case "tsuuchiBunshoShutoku" : If TsuuchiBunsho(ctx, p, reply) Then Return
                Case "tenkenJouhouShutoku" : If Tenken(ctx, p, reply) Then Return
                Case "seikyuuJouhouSoushin" : Uketsuke(ctx, p, F(user, "UserId")) : Return
                Case Else : Result(reply, "0003", "S1CMM0016S", "処理名「" & shoriMei & "」は受け付けられません。")
            End Select
        End If
        If Not reply.Tables.Contains("ShoriKekkaJouhou") Then Result(reply, "0001", "", "")
        Using ms As New MemoryStream
            reply.WriteXml(ms)
            Send(ctx, "text/xml; charset=utf-8", ms.ToArray())
        End Using
    End Sub

    ' ---- ログインと処理結果 ----

    Private Function Login(p As NameValueCollection, reply As DataSet) As DataRow
        Dim u As DataRow = Find("User", "UserId", V(p, "userId"))
        If u Is Nothing OrElse F(u, "Password") <> V(p, "password") Then
            Result(reply, "0002", "S1MNM0030E", "ユーザーIDまたはパスワードが正しくありません。")
        ElseIf F(u, "LoginChu") = "1" AndAlso V(p, "allowFlg") <> "1" Then
            Result(reply, "0002", "S1MNM0137W", "このユーザーIDは他の端末でログイン中です。ログインを続けますか？")
        ElseIf F(u, "PasswordKigen") <> "" AndAlso String.CompareOrdinal(F(u, "PasswordKigen"), Today.ToString("yyyyMMdd")) < 0 AndAlso V(p, "passwordFlg") <> "1" Then
            Result(reply, "0002", "S1MNM0138W", "パスワードの有効期限が切れています。このまま続けますか？")
        Else
            ' 他の端末のログインは引き継ぐ（allowFlg=1）
            If F(u, "LoginChu") = "1" Then
                u("LoginChu") = "0"
                Save()
            End If
            Return u
        End If
        Return Nothing
    End Function

    Private Sub Result(reply As DataSet, code As String, messageId As String, message As String)
        Table(reply, "ShoriKekkaJouhou", "KekkaCode", "MessageId", "MessageNaiyou").Rows.Add(code, messageId, message)
    End Sub

    ' ---- アップデート確認・資産ダウンロード ----

    Private Sub UpdateKakunin(p As NameValueCollection, reply As DataSet)
        Dim cities As String() = Items(V(p, "shichousonBangouList"))
        Dim cityVersions As String() = Items(V(p, "chikiSeikatsuShienMasterInfo"))
        Dim t As DataTable = Table(reply, "UpdateTaisyouJouhou", "ShisanKubun", "ShichousonBangou", "Version", "FileMei", "FileSize", "MessageHyoujiFlag", "InstallKahiKubun")
        Dim updateKubun As String = ""
        For Each a As DataRow In db.Tables("Asset").Rows
            If Not Items(F(a, "SystemKubun")).Contains(V(p, "systemKubun")) Then Continue For
            Dim kubun As String = F(a, "ShisanKubun")
            Dim installed As String = V(p, "installVersion")
            If kubun = "13" Then
                Dim i As Integer = Array.IndexOf(cities, F(a, "ShichousonBangou"))
                If i < 0 Then Continue For
                installed = If(i < cityVersions.Length, cityVersions(i), "")
            ElseIf kubun = "11" OrElse kubun = "12" Then
                installed = V(p, "tanisuhyouHyoujunMasterVersion")
            End If
            If Not Newer(F(a, "Version"), installed) Then Continue For
            t.Rows.Add(kubun, F(a, "ShichousonBangou"), F(a, "Version"), F(a, "FileMei"), FileSize(F(a, "FileMei")), F(a, "MessageHyoujiFlag"), F(a, "InstallKahiKubun"))
            ' 強制(03) > 稼働系(01) > オプション(02) の順に優先する
            Dim k As String = F(a, "UpdateKubun")
            If updateKubun = "" OrElse k = "03" OrElse (k = "01" AndAlso updateKubun = "02") Then updateKubun = k
        Next
        Table(reply, "UpdateHanteiJouhou", "UpdateHanteiKubun", "UpdateKubun").Rows.Add(If(t.Rows.Count > 0, "02", "01"), updateKubun)
        Table(reply, "KakuninNichijiJouhou", "KakuninNichiji").Rows.Add(Stamp())
    End Sub

    Private Sub ShisanDownload(p As NameValueCollection, reply As DataSet)
        Dim best As DataRow = NewestAsset(V(p, "shisanKubun"), V(p, "shichosonBangou"))
        If best Is Nothing Then
            Result(reply, "0002", "S1CMM0016S", "ダウンロードできる資産がありません。")
        Else
            Table(reply, "DownloadFileJouhou", "DownloadURL").Rows.Add(baseUrl & "Shinsei/file?name=" & Uri.EscapeDataString(F(best, "FileMei")))
        End If
    End Sub

    ' 資産区分・市町村（空ならどれでも）の資産のうち、ファイルのある最新版（無ければ Nothing）
    Private Function NewestAsset(kubun As String, city As String) As DataRow
        Dim best As DataRow = Nothing
        For Each a As DataRow In db.Tables("Asset").Rows
            If F(a, "ShisanKubun") = kubun AndAlso (city = "" OrElse F(a, "ShichousonBangou") = city) _
                AndAlso File.Exists(FilePath(F(a, "FileMei"))) AndAlso (best Is Nothing OrElse Newer(F(a, "Version"), F(best, "Version"))) Then best = a
        Next
        Return best
    End Function

    ' ---- お知らせ・新着情報 ----

    Private Function Visible(o As DataRow, userId As String) As Boolean
        Return F(o, "UserId") = "" OrElse F(o, "UserId") = userId
    End Function

    Private Function IsRead(o As DataRow, userId As String) As Boolean
        For Each k As DataRow In db.Tables("Kidoku").Rows
            If F(k, "UserId") = userId AndAlso F(k, "OshiraseBangou") = F(o, "OshiraseBangou") AndAlso F(k, "KoushinNichiji") = F(o, "KoushinNichiji") Then Return True
        Next
        Return False
    End Function

    Private Sub Oshirase(p As NameValueCollection, userId As String, reply As DataSet)
        Dim since As String = V(p, "oshiraseShutokuNichiji")
        Dim cols As New List(Of String)(Schema(2).Skip(1).Where(Function(c) c <> "UserId" AndAlso c <> "SakujoFlag"))
        cols.AddRange({"KidokuFlag", "ShinchakuJouhouFlag", "TenpuFileSize1", "TenpuFileSize2", "TenpuFileSize3", "TenpuFileSize4", "TenpuFileSize5"})
        Dim t As DataTable = Table(reply, "OshiraseJouhou", cols.ToArray())
        Dim deleted As DataTable = Table(reply, "OshiraseSakujoJouhou", "OshiraseBangou")
        For Each o As DataRow In db.Tables("Oshirase").Rows
            If Not Visible(o, userId) OrElse (since <> "" AndAlso String.CompareOrdinal(F(o, "JitsuKoushinNichiji"), since) <= 0) Then Continue For
            If F(o, "SakujoFlag") = "1" Then
                deleted.Rows.Add(F(o, "OshiraseBangou"))
                Continue For
            End If
            Dim r As DataRow = t.NewRow()
            For Each c As DataColumn In t.Columns
                If o.Table.Columns.Contains(c.ColumnName) Then r(c) = F(o, c.ColumnName)
            Next
            Dim read As Boolean = IsRead(o, userId)
            r("KidokuFlag") = If(read, "1", "0")
            r("ShinchakuJouhouFlag") = If(read, "0", "1")
            For i As Integer = 1 To 5
                r("TenpuFileSize" & i) = FileSize(F(o, "TenpuFileMei" & i))
            Next
            t.Rows.Add(r)
        Next
        Table(reply, "OshiraseJouhouShutokuJouhou", "OshiraseJouhouShutokuNichiji").Rows.Add(Stamp())
        Dim tanisu As DataTable = Table(reply, "TanisuuhyouKoushinJouhou", "ShichousonBangou", "ShichousonMei", "KenCode", "Version", "FileSize", "MasterKoushinNengappi")
        For Each a As DataRow In db.Tables("Asset").Rows
            If F(a, "ShisanKubun") = "13" AndAlso Items(V(p, "shichousonBangou")).Contains(F(a, "ShichousonBangou")) Then
                tanisu.Rows.Add(F(a, "ShichousonBangou"), F(a, "ShichousonMei"), F(a, "KenCode"), F(a, "Version"), FileSize(F(a, "FileMei")), F(a, "MasterKoushinNengappi"))
            End If
        Next
    End Sub

    Private Function Tenpu(ctx As HttpListenerContext, p As NameValueCollection, userId As String, reply As DataSet) As Boolean
        Dim o As DataRow = Find("Oshirase", "OshiraseBangou", V(p, "oshiraseNo"))
        Dim no As String = V(p, "tenpuFileNo")
        If o Is Nothing OrElse Not Visible(o, userId) OrElse F(o, "SakujoFlag") = "1" Then
            Result(reply, "0002", "S1CMM0016S", "お知らせが存在しません。")
        ElseIf F(o, "JitsuKoushinNichiji") <> V(p, "jitsuKoshinNichiji") Then
            Result(reply, "0002", "S1CMM0016S", "お知らせが更新されています。お知らせを再取得してください。")
        ElseIf Not {"1", "2", "3", "4", "5"}.Contains(no) OrElse Not SendFile(ctx, F(o, "TenpuFileMei" & no)) Then
            Result(reply, "0002", "S1CMM0016S", "添付ファイルが存在しません。")
        Else
            Return True
        End If
        Return False
    End Function

    Private Sub Kidoku(p As NameValueCollection, userId As String, reply As DataSet)
        Dim t As DataTable = db.Tables("Kidoku")
        For Each item As String In Items(V(p, "kidokuOshiraseNoKoshinNichiji"))
            Dim kv As String() = item.Split(":"c)
            If kv.Length <> 2 Then
                Result(reply, "0003", "S1CMM0016S", "既読情報の形式が正しくありません。")
                Return
            End If
            For Each k As DataRow In t.Select("UserId = '" & userId.Replace("'", "''") & "' AND OshiraseBangou = '" & kv(0).Replace("'", "''") & "'")
                k.Delete()
            Next
            t.Rows.Add(userId, kv(0), kv(1))
        Next
        t.AcceptChanges()
        Save()
    End Sub

    Private Sub Shinchaku(p As NameValueCollection, reply As DataSet)
        Dim setting As DataRow = If(db.Tables("Setting").Rows.Count > 0, db.Tables("Setting").Rows(0), Nothing)
        Table(reply, "ShinchakuJouhouShutokuJouhou", "ShinchakuJouhouShutokuNichiji", "SeikyuuKikannaiTsuushinKankaku", "SeikyuuKikangaiTsuushinKankaku").Rows.Add(
            Stamp(), If(setting Is Nothing, "", F(setting, "SeikyuuKikannaiTsuushinKankaku")), If(setting Is Nothing, "", F(setting, "SeikyuuKikangaiTsuushinKankaku")))
        Dim t As DataTable = Table(reply, "OshiraseKoushinJouhou", "UserId", "UserIdSakujoFlag", "ShinchakuOshiraseMessage")
        For Each item As String In Items(V(p, "oshiraseJouhouShutokuNichiji"))
            Dim i As Integer = item.IndexOf(":"c)
            Dim userId As String = If(i < 0, item, item.Substring(0, i))
            Dim since As String = If(i < 0, "", item.Substring(i + 1))
            Dim count As Integer = 0
            For Each o As DataRow In db.Tables("Oshirase").Rows
                If Visible(o, userId) AndAlso F(o, "SakujoFlag") <> "1" AndAlso String.CompareOrdinal(F(o, "JitsuKoushinNichiji"), since) > 0 AndAlso Not IsRead(o, userId) Then count += 1
            Next
            t.Rows.Add(userId, If(Find("User", "UserId", userId) Is Nothing, "1", "0"), If(count > 0, "新着のお知らせが" & count & "件あります。", "新着のお知らせはありません。"))
        Next
        Dim latest As DataRow = Nothing
        For Each a As DataRow In db.Tables("Asset").Rows
            If Items(F(a, "SystemKubun")).Contains(V(p, "systemKbn")) AndAlso String.CompareOrdinal(F(a, "ShisanKubun"), "10") < 0 _
                AndAlso Newer(F(a, "Version"), If(latest Is Nothing, V(p, "systemVersion"), F(latest, "Version"))) Then latest = a
        Next
        ' 最新バージョン行は毎回返す（新着一覧の先頭行になる）
        Table(reply, "SaishinVersionJouhou", "SaishinVersionMessage").Rows.Add(If(latest Is Nothing, "ご利用のバージョン(Ver" & V(p, "systemVersion") & ")は最新です。",
            "最新バージョン(Ver" & F(latest, "Version") & ")がリリースされています。"))
        ' 単位数表マスタ更新情報: 要求の市町村（番号[:保持しているバージョン]）ごとに、それより新しい市町村マスタ資産（13）の最新版
        Dim tanisu As DataTable = Table(reply, "TaniSuuhyouKoushinJouhou", "ShichousonBangou", "ShichousonMei", "KenCode", "Version", "FileSize", "MasterKoushinNengappi")
        For Each item As String In Items(V(p, "shichousonBangou"))
            Dim city As String() = item.Split(":"c)
            Dim best As DataRow = NewestAsset("13", city(0))
            If best IsNot Nothing AndAlso Newer(F(best, "Version"), If(city.Length > 1, city(1), "")) Then tanisu.Rows.Add(city(0), F(best, "ShichousonMei"), F(best, "KenCode"), F(best, "Version"), FileSize(F(best, "FileMei")), F(best, "MasterKoushinNengappi"))
        Next
    End Sub

    ' ---- 請求の受付・状況・取下げ・通知文書・点検情報 ----

    Private Function Matches(r As DataRow, p As NameValueCollection) As Boolean
        Return F(r, "JigyoushoBangou") = V(p, "jigyoushoNo") AndAlso (V(p, "seikyuuNengetsu") = "" OrElse F(r, "SeikyuuNengetsu") = V(p, "seikyuuNengetsu")) _
            AndAlso (V(p, "seikyusakiCode") = "" OrElse F(r, "SeikyusakiCode") = V(p, "seikyusakiCode"))
    End Function

    Private Sub Uketsuke(ctx As HttpListenerContext, p As NameValueCollection, userId As String)
        Dim data As Byte() = Convert.FromBase64String(V(p, "fileData"))
        Dim nichiji As String = Stamp()
        Dim no As String = nichiji.Substring(0, 8) & (db.Tables("Seikyuu").Rows.Count + 1).ToString("000000")
        Dim fileMei As String = no & "_" & Path.GetFileName(V(p, "fileMei"))
        Directory.CreateDirectory(Path.Combine(dataDir, "files"))
        File.WriteAllBytes(FilePath(fileMei), data)
        db.Tables("Seikyuu").Rows.Add(no, nichiji, userId, V(p, "jigyoushoNo"), V(p, "seikyuuNengetsu"), V(p, "seikyusakiCode"), fileMei, "到達", "")
        Save()
        ' 添付の重複チェックキー情報（CheckInfo.XML）は、この到達の点検情報になる
        Dim tenken As String = Path.Combine(TenkenFolder(p), no & "_" & nichiji)
        Using zip As New ZipArchive(New MemoryStream(data))
            For Each entry As ZipArchiveEntry In zip.Entries.Where(Function(x) x.Name.Equals("CheckInfo.XML", StringComparison.OrdinalIgnoreCase))
                Directory.CreateDirectory(tenken)
                entry.ExtractToFile(Path.Combine(tenken, entry.Name))
            Next
        End Using
        Send(ctx, "text/html; charset=utf-8", Encoding.UTF8.GetBytes(String.Format(
            "<html><head><title>到達結果</title></head><body><h1>到達結果</h1><table><tr><th>到達番号</th><td id=""totatsuBangou"">{0}</td></tr>" &
            "<tr><th>到達日時</th><td id=""totatsuNichiji"">{1}</td></tr><tr><th>事業所番号</th><td>{2}</td></tr><tr><th>ファイル</th><td>{3}（{4:#,0}Byte）</td></tr></table></body></html>",
            no, nichiji, HttpUtility.HtmlEncode(V(p, "jigyoushoNo")), HttpUtility.HtmlEncode(V(p, "fileMei")), data.Length)))
    End Sub

    Private Sub Saishin(p As NameValueCollection, reply As DataSet)
        Table(reply, "SeikyuuJouhouShutokuJouhou", "SeikyuuJouhouShutokuNichiji").Rows.Add(Stamp())
        Dim nos As String() = Items(V(p, "totatsuBangou"))
        Dim t As DataTable = Table(reply, "SeikyuuJouhou", "ToutatsuBangou", "KihonStatusMei", "SubStatusMei")
        For Each s As DataRow In db.Tables("Seikyuu").Rows
            If Matches(s, p) AndAlso (nos.Length = 0 OrElse nos.Contains(F(s, "ToutatsuBangou"))) Then t.Rows.Add(F(s, "ToutatsuBangou"), F(s, "KihonStatusMei"), F(s, "SubStatusMei"))
        Next
        If V(p, "shoriMei") <> "saishinJouhouShutoku" Then Return
        Dim cols As String() = Schema(5).Skip(1).Where(Function(c) Not {"JigyoushoBangou", "SeikyuuNengetsu", "SeikyusakiCode", "FileMei"}.Contains(c)).ToArray()
        Dim d As DataTable = Table(reply, "TsuuchiBunshoJouhou", cols)
        For Each b As DataRow In db.Tables("TsuuchiBunsho").Rows
            If Matches(b, p) Then d.Rows.Add(cols.Select(Function(c) CObj(F(b, c))).ToArray())
        Next
    End Sub

    Private Sub Torisage(p As NameValueCollection, reply As DataSet)
        Dim s As DataRow = Find("Seikyuu", "ToutatsuBangou", V(p, "tairetsuKanriNo"))
        If s Is Nothing OrElse F(s, "JigyoushoBangou") <> V(p, "jigyoushoNo") Then
            Result(reply, "0002", "S1CMM0016S", "取下げ対象の請求情報が存在しません。")
        ElseIf F(s, "KihonStatusMei") <> "到達" AndAlso F(s, "KihonStatusMei") <> "連合会到達" Then
            Result(reply, "0002", "S1CMM0016S", "この請求情報は取下げできません（" & F(s, "KihonStatusMei") & "）。")
        Else
            s("KihonStatusMei") = "削除済み"
            s("SubStatusMei") = ""
            Save()
            Saishin(p, reply)
        End If
    End Sub

    Private Function TsuuchiBunsho(ctx As HttpListenerContext, p As NameValueCollection, reply As DataSet) As Boolean
        Dim files As New List(Of String)
        For Each no As String In Items(V(p, "tsuchiBunshoNo"))
            Dim b As DataRow = Find("TsuuchiBunsho", "TsuuchiBunshoBangou", no)
            If b Is Nothing OrElse Not Matches(b, p) OrElse Not File.Exists(FilePath(F(b, "FileMei"))) Then
                Result(reply, "0002", "S1CMM0016S", "通知文書（" & no & "）が存在しません。")
                Return False
            End If
            files.Add(F(b, "FileMei"))
        Next
        ' 取得した通知文書は受領済みになる（次の最新情報取得で受領確認日時が返る）
        For Each no As String In Items(V(p, "tsuchiBunshoNo"))
            Dim b As DataRow = Find("TsuuchiBunsho", "TsuuchiBunshoBangou", no)
            If F(b, "JuryouKakuninJoutaiCode") = "1" Then Continue For
            b("JuryouKakuninJoutaiCode") = "1"
            b("JuryouKakuninJoutaiMei") = "受領済"
            b("JuryouKakuninNichiji") = Stamp()
        Next
        Save()
        If files.Count = 1 Then Return SendFile(ctx, files(0))
        Return SendZip(ctx, "TsuuchiBunsho.zip", files.ToDictionary(Function(x) x, Function(x) FilePath(x)))
    End Function

    ' 送信済みの請求情報が無ければ点検情報も無く、処理結果だけを返す（0001）
    Private Function Tenken(ctx As HttpListenerContext, p As NameValueCollection, reply As DataSet) As Boolean
        Dim folder As String = TenkenFolder(p)
        If Not Directory.Exists(folder) OrElse Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Length = 0 Then Return False
        Return SendZip(ctx, "TenkenJouhou.zip", Directory.GetFiles(folder, "*", SearchOption.AllDirectories).ToDictionary(
            Function(x) x.Substring(folder.Length + 1).Replace("\", "/"), Function(x) x))
    End Function

    Private Function TenkenFolder(p As NameValueCollection) As String
        Return Path.Combine(dataDir, "tenken", Path.GetFileName(V(p, "jigyoushoNo") & "_" & V(p, "seikyuuNengetsu") & "_" & V(p, "seikyusakiCode")))
    End Function

    ' ---- 共通 ----

    Private Function V(p As NameValueCollection, key As String) As String
        Return If(p(key), "")
    End Function

    Private Function F(r As DataRow, col As String) As String
        Return If(IsDBNull(r(col)), "", CStr(r(col)))
    End Function

    Private Function Items(value As String) As String()
        Return value.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Function Stamp() As String
        Return Now.ToString("yyyyMMddHHmmss")
    End Function

    Private Function Find(table As String, col As String, value As String) As DataRow
        For Each r As DataRow In db.Tables(table).Rows
            If F(r, col) = value Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>a が b より新しい版か（b が空なら常に新しい）。数字の版は Version として、それ以外は文字列として比べる。</summary>
    Private Function Newer(a As String, b As String) As Boolean
        Dim va As Version = Nothing, vb As Version = Nothing
        If b = "" Then Return True
        If Version.TryParse(a, va) AndAlso Version.TryParse(b, vb) Then Return va > vb
        Return String.CompareOrdinal(a, b) > 0
    End Function

    Private Function Table(reply As DataSet, name As String, ParamArray cols As String()) As DataTable
        Dim t As DataTable = reply.Tables.Add(name)
        For Each c As String In cols
            t.Columns.Add(c)
        Next
        Return t
    End Function

    Private Function FilePath(name As String) As String
        Return Path.Combine(dataDir, "files", Path.GetFileName(name))
    End Function

    Private Function FileSize(name As String) As String
        Return If(name <> "" AndAlso File.Exists(FilePath(name)), New FileInfo(FilePath(name)).Length, 0).ToString()
    End Function

    Private Sub Send(ctx As HttpListenerContext, contentType As String, data As Byte())
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = data.Length
        ctx.Response.OutputStream.Write(data, 0, data.Length)
    End Sub

    Private Function SendFile(ctx As HttpListenerContext, name As String) As Boolean
        If name = "" OrElse Not File.Exists(FilePath(name)) Then Return False
        ctx.Response.AddHeader("Content-Disposition", "attachment; filename=" & Uri.EscapeDataString(Path.GetFileName(name)))
        Send(ctx, If(name.EndsWith(".zip", StringComparison.OrdinalIgnoreCase), "application/zip", "application/octet-stream"), File.ReadAllBytes(FilePath(name)))
        Return True
    End Function

    Private Function SendZip(ctx As HttpListenerContext, name As String, entries As Dictionary(Of String, String)) As Boolean
        Using ms As New MemoryStream
            Using zip As New ZipArchive(ms, ZipArchiveMode.Create, True)
                For Each e As KeyValuePair(Of String, String) In entries
                    Using w As Stream = zip.CreateEntry(e.Key).Open()
                        Dim bytes As Byte() = File.ReadAllBytes(e.Value)
                        w.Write(bytes, 0, bytes.Length)
                    End Using
                Next
            End Using
            ctx.Response.AddHeader("Content-Disposition", "attachment; filename=" & name)
            Send(ctx, "application/zip", ms.ToArray())
        End Using
        Return True
    End Function
End Module
