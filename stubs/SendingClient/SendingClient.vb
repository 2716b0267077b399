' 送信ソフト（電子請求受付システムへの申請クライアント S1CLOfficeClient）の代わりに動く小さなコンソールプログラム。
' Stand-in for the external sending client that clsSend.gfnSendFile starts (its path is the registry
' value HKLM SOFTWARE\kokuho\eSeikyuClient\S1CLOfficeClient\Path). Start: SendingClient.exe <OfficeShinseiParam.txt>.
' It reads the parameter file, decrypts the files it names with the key file (S1CLEncrypter), asks for the
' login in a small window when the login file carries no password, posts the billing (the attachments of TARGET_LIST, zipped into one file) with the login of LoginInfo to the
' billing server at <サーバURL> (shoriMei=seikyuuJouhouSoushin), writes the return files from the answer
' (arrival number, encrypted login result, encrypted result page) and exits with the code clsSend reads:
' &H1000 arrived, &H201 login refused, &H202 password expired, &H502 logged in elsewhere,
' &H100 server unreachable or no arrival, &H300 login cancelled, &H1 a parameter or file that can't be read. Unix keeps only the low 8 bits
' of an exit status, so there it exits with the code's upper byte, which clsSend shifts back (&H1000 -> &H10).
Imports System.IO.Compression
Imports System.Collections.Specialized
Imports System.Text.RegularExpressions

Module Client
    Const Totatsu As Integer = &H1000
    Const LoginError As Integer = &H201
    Const PasswordExpired As Integer = &H202
    Const ForceLogin As Integer = &H502
    Const ConnectError As Integer = &H100
    Const ParameterError As Integer = &H1
    Const Cancelled As Integer = &H300

    Function Main(args As String()) As Integer
        Dim code As Integer = Run(args)
        Return If(Environment.OSVersion.Platform = PlatformID.Unix, code >> 8, code)
    End Function

    Private Function Run(args As String()) As Integer
        Dim prm As New XmlDocument, enc As New S1CLEncrypter
        Dim define As XmlDocument, targets As XmlDocument, login As XmlDocument
        Try
            prm.Load(args(0))
            enc.DecryptKey(P(prm, "暗号化共通鍵ファイル名"))
            define = Decrypt(enc, P(prm, "暗号化XMLファイル名"))
            targets = Decrypt(enc, P(prm, "暗号化添付ファイル一覧ファイル名"))
            login = Decrypt(enc, P(prm, "暗号化ログイン情報ファイル名"))
        Catch ex As Exception
            Console.Error.WriteLine(ex)
            Return ParameterError
        End Try

        ' 請求先（連合会）コード: 受付行政機関ID（コード & "999"）から
        Dim kikan As String = P(define, "受付行政機関ID")
        Dim form As New NameValueCollection From {
            {"uji.verb", "doUketsukeRenkei"}, {"shoriMei", "seikyuuJouhouSoushin"},
            {"userId", P(login, "ユーザID")}, {"password", P(login, "パスワード")}, {"allowFlg", "0"}, {"passwordFlg", "0"},
            {"jigyoushoNo", P(define, "キー情報/事業所番号")}, {"seikyuuNengetsu", P(define, "キー情報/請求年月")},
            {"seikyusakiCode", If(kikan.EndsWith("999"), kikan.Substring(0, kikan.Length - 3), kikan)}}
        ' パスワードが無い（セッションが無い）ときは、送信ソフトのログイン画面で入力してもらう
        Dim asked As Boolean = form("password") = ""
        If asked AndAlso Not AskLogin(form, P(login, "ユーザID編集不可フラグ") = "True") Then Return Cancelled
        Dim fileMei As String = form("jigyoushoNo") & "_" & form("seikyuuNengetsu") & ".zip"
        Using ms As New MemoryStream
            Using zip As New ZipArchive(ms, ZipArchiveMode.Create, True)
                For Each f As XmlNode In targets.DocumentElement.ChildNodes
                    zip.CreateEntryFromFile(f.InnerText, Path.GetFileName(f.InnerText))
                Next
            End Using
            form.Add("fileMei", fileMei)
            form.Add("fileData", Convert.ToBase64String(ms.ToArray()))
        End Using

        Dim page As String
        Try
            Using web As New WebClient
                page = Encoding.UTF8.GetString(web.UploadValues(P(prm, "サーバURL"), form))
            End Using
        Catch ex As WebException
            Console.Error.WriteLine(ex.Message)
            Return ConnectError
        End Try

        ' 到達: 結果ページ（id="totatsuBangou"）。ログイン不可: 処理結果 XML（KekkaCode 0002 と MessageId）。
        Dim no As Match = Regex.Match(page, "id=""totatsuBangou""[^>]*>([^<]+)<")
        Dim code As Integer = ConnectError
        If no.Success Then
            code = Totatsu
        ElseIf page.Contains("<KekkaCode>0002</KekkaCode>") Then
            code = If(page.Contains("S1MNM0137W"), ForceLogin, If(page.Contains("S1MNM0138W"), PasswordExpired, LoginError))
            ' ログイン画面を出したときは、サーバーの答え（メッセージ）をそこで知らせる
            If asked Then MessageBox.Show(Regex.Match(page, "<MessageNaiyou>([^<]*)<").Groups(1).Value, "電子請求受付システム", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Console.Error.WriteLine(page)
            Return code
        End If

        Dim shomei As String = "<署名ツール処理結果><ユーザID>" & Escape(form("userId")) & "</ユーザID>"
        If code = Totatsu Then shomei &= "<パスワード>" & Escape(form("password")) & "</パスワード><ログイン後最終通信日時>" & Now.ToString("yyyyMMddHHmmss") & "</ログイン後最終通信日時>"
        Encrypt(enc, shomei & "</署名ツール処理結果>", P(prm, "暗号化署名ツール処理結果出力先ファイル名"))
        If code = Totatsu Then
            Encrypt(enc, "<DenshiSeikyuUketsukeReturn><gamenHtml>" & Convert.ToBase64String(Encoding.UTF8.GetBytes(page)) & "</gamenHtml></DenshiSeikyuUketsukeReturn>",
                    P(prm, "暗号化電子請求受付システム処理結果出力先ファイル名"))
            File.WriteAllText(P(prm, "処理結果出力先ファイル名"), no.Groups(1).Value.Trim() & vbCrLf)
        End If
        Return code
    End Function

    Private Function AskLogin(form As NameValueCollection, userIdLocked As Boolean) As Boolean
        Dim f As New Form With {.Text = "電子請求受付システム ログイン", .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False,
                                .MinimizeBox = False, .ClientSize = New Size(320, 110), .StartPosition = FormStartPosition.CenterScreen}
        Dim id As New TextBox With {.Text = form("userId"), .ReadOnly = userIdLocked, .Bounds = New Rectangle(100, 10, 210, 24)}
        Dim pw As New TextBox With {.UseSystemPasswordChar = True, .Bounds = New Rectangle(100, 40, 210, 24)}
        Dim ok As New Button With {.Text = "ログイン", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(130, 75, 85, 26)}
        Dim cancel As New Button With {.Text = "キャンセル", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(225, 75, 85, 26)}
        f.Controls.AddRange({New Label With {.Text = "ユーザID", .Bounds = New Rectangle(10, 13, 85, 20)}, id,
                             New Label With {.Text = "パスワード", .Bounds = New Rectangle(10, 43, 85, 20)}, pw, ok, cancel})
        f.AcceptButton = ok
        f.CancelButton = cancel
        If f.ShowDialog() <> DialogResult.OK Then Return False
        form("userId") = id.Text
        form("password") = pw.Text
        Return True
    End Function

    Private Function P(doc As XmlDocument, path As String) As String
        Dim n As XmlNode = doc.DocumentElement.SelectSingleNode(".//" & path)
        Return If(n Is Nothing, "", n.InnerText)
    End Function

    Private Function Escape(s As String) As String
        Return Security.SecurityElement.Escape(s)
    End Function

    Private Function Decrypt(enc As S1CLEncrypter, encPath As String) As XmlDocument
        Dim plain As String = Path.GetTempFileName()
        Try
            enc.DecryptFile(encPath, plain)
            Dim doc As New XmlDocument
            doc.Load(plain)
            Return doc
        Finally
            File.Delete(plain)
        End Try
    End Function

    Private Sub Encrypt(enc As S1CLEncrypter, xml As String, encPath As String)
        Dim plain As String = Path.GetTempFileName()
        Try
            File.WriteAllText(plain, xml)
            enc.EncryptFile(plain, encPath)
        Finally
            File.Delete(plain)
        End Try
    End Sub
End Module
