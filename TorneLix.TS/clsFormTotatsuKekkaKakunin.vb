' Shows a returned confirmation page inside a WebView2 control: the page HTML is Base64 text in
' the XML file named by FilePath, which is decoded, edited, written to a temp file and navigated
' to. Load starts WebView2 setup, and the page is built only when that setup completes, so
' FilePath must be set before the control loads. The page's SaveAs button is rewired to a script
' whose download is intercepted to ask the user where to save. The temp file path is kept in a
' field so that closing the parent form can delete it.
Imports System.IO
Imports System.Runtime.InteropServices.ComTypes
Imports System.Text
Imports TorneLix.TS.clsXml

Public Class clsFormTotatsuKekkaKakunin
    Inherits clsUserControlBase

    ''' <summary>
    ''' 〇（到達番号項目の削除) 
    ''' </summary>
    ''' <remarks>「到達番号」は、この後の取扱状況を照会する時などに必須となりますので、内容を確認の上、<strong>【印刷】</strong>ボタンにより印刷するか、メモに取るなどして、必ず控えるようにしてください。を〇削除する。</remarks>
    Const DeleteHtml As String = "「到達番号」は、この後の取扱状況を照会する時などに必須となりますので、内容を確認の上、<strong>【印刷】</strong>ボタンにより印刷するか、メモに取るなどして、必ず控えるようにしてください。"

    ''' <summary>
    ''' 保存ボタン押下イベントを書き換えるために[onClick="return document.execCommand('SaveAs')"]を
    '''　書き換える場所を定義している
    ''' </summary>
    ''' <remarks></remarks>
    Const BeforeReplaceHtml As String = "onClick=""return document.execCommand('SaveAs')"""
    ''' <summary>
    ''' Replaces the attribute above so the button calls the saveHtml script that is inserted before
    ''' the closing body tag.
    ''' </summary>
    Const AfterReplaceHtml As String = "onClick=""saveHtml()"""

    ''' <summary>
    ''' Same script text as the literal inserted in SettingTotatsuKekkaKakunin.
    ''' </summary>
    Const AddHtml = "<script>function saveHtml() {var snapshot = new XMLSerializer().serializeToString(document);var a = document.createElement('a');a.href = 'data:text/plain,' + encodeURIComponent(snapshot);a.download = decodeURI(window.location.href.split('/').pop());var evt = document.createEvent('MouseEvents');evt.initMouseEvent('click', true, true, window, 0, 0, 0, 0, 0, false, true, false, false,  0, null);a.dispatchEvent(evt);}</script>"

    ''' <summary>
    ''' 親フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Dim WithEvents frmParent As Form = Nothing

    ''' <summary>
    ''' Used both as the temp file name and, with .htm, as the default name in the save dialog.
    ''' </summary>
    Const strFileName As String = "SendConfirmResponse.html"

    Dim strTempPath As String = String.Empty
    ''' <summary>
    ''' Set when the page is written and read again on FormClosing to delete that file.
    ''' </summary>
    Dim strSavePath As String = String.Empty

    ''' <summary>
    ''' 返戻票PDFファイルパスプロパティ
    ''' </summary>
    ''' <remarks></remarks>
    Dim pstrFilePath As String = String.Empty
    ''' <summary>
    ''' Read when WebView2 initialization completes, not when set, so changing it afterwards does
    ''' not reload the page.
    ''' </summary>
    Public Property FilePath As String
        Get
            Return pstrFilePath
        End Get
        Set(value As String)
            pstrFilePath = value
        End Set
    End Property

    Private Sub clsFormTotatsuKekkaKakunin_Load(sender As Object, e As EventArgs) Handles Me.Load

        Call psbInitializeWebView2()

    End Sub

    Private Sub WebBrowser_CoreWebView2InitializationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2InitializationCompletedEventArgs) Handles WebBrowser.CoreWebView2InitializationCompleted

        Call SettingTotatsuKekkaKakunin(FilePath)

    End Sub

    ''' <summary>
    ''' 表示するhtmlはwindow_openなどを利用して、別窓で開くことがあるが、開くのを阻止する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub webBrowser_NewWindowRequested(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2NewWindowRequestedEventArgs)
        ' Handled is set with no replacement window given, so the requested window is not opened
        ' at all.
        e.Handled = True
    End Sub

    ''' <summary>
    '''　ダウンロードイベントを書き換え。htmlファイルに渡されているパスだと、遷移先のURL以下のパスになっており、ダウンロードが失敗するため
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub webBrowser_DownloadStarting(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2DownloadStartingEventArgs)

        Using sfb As New SaveFileDialog()
            ' "SendConfirmResponse.html" becomes "SendConfirmResponse.htm".
            sfb.FileName = strFileName.Replace(".html", ".htm")
            sfb.Filter = "HTMLファイル(*.htm;*.html)|*.html;*.htm|テキストファイル(*.txt)|*.txt" '保存ダイアログのフィルター
            sfb.Title = "HTML ドキュメントの保存" '保存ダイアログのタイトル

            ' The chosen path becomes the download target, so the saveHtml snapshot is written
            ' there instead of the default download folder.
            If (sfb.ShowDialog() = DialogResult.OK) Then
                e.ResultFilePath = sfb.FileName
            Else
                ' キャンセルだよ
                e.Cancel = True
            End If

        End Using

    End Sub

    ''' <summary>
    ''' 照会結果のHTMLを設定する
    ''' </summary>
    ''' <param name="filePath">返戻票xmlファイルパス</param>
    ''' <remarks></remarks>
    Public Sub SettingTotatsuKekkaKakunin(filePath As String)

        ' The "gamenHtml" value is Base64 text; the decoded bytes are read as UTF-8.
        Dim xmlInfo = gfnReadXml(filePath)
        Dim base64String As String = xmlInfo("gamenHtml")
        Dim bytes As Byte() = Convert.FromBase64String(base64String)
        Dim strHtml = System.Text.Encoding.UTF8.GetString(bytes)

        ' 到達番号を削除する
        strHtml = strHtml.Replace(DeleteHtml, String.Empty)

        'デフォルトのSaveAsダウンロードが働かなくてはじく。それに替わるスクリプトを差し替える
        If (strHtml.IndexOf(BeforeReplaceHtml) >= 0) Then
            ' Every occurrence of the attribute is replaced, but only when at least one is
            ' present.
            strHtml = strHtml.Replace(BeforeReplaceHtml, AfterReplaceHtml)
            ' The script serializes the current document into a data URL and clicks a link whose
            ' download name is the last URL segment; for the temp file this is
            ' "SendConfirmResponse.html". That download raises DownloadStarting. If there is no
            ' closing body tag, the script is not added.
            strHtml = strHtml.Replace("</body>", "<script>function saveHtml() {var snapshot = new XMLSerializer().serializeToString(document);var a = document.createElement('a');a.href = 'data:text/plain,' + encodeURIComponent(snapshot);a.download = decodeURI(window.location.href.split('/').pop());var evt = document.createEvent('MouseEvents');evt.initMouseEvent('click', true, true, window, 0, 0, 0, 0, 0, false, true, false, false,  0, null);a.dispatchEvent(evt);}</script></body>")
        End If

        ' Failures while attaching, writing or navigating are caught and ignored, leaving the
        ' control without a page.
        Try
            '親フォームの情報を持つ
            AddHandler Me.ParentForm.FormClosing, AddressOf frmParent_FormClosing

            strTempPath = Environment.GetEnvironmentVariable("TEMP")
            strSavePath = Path.Combine(strTempPath, strFileName)
            File.WriteAllText(strSavePath, strHtml)
            ' An absolute path gives a file URI, so the edited page is loaded from disk.
            WebBrowser.Source = New Uri(strSavePath)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 閉じるボタン押下処理。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click

        ' Closing the parent raises FormClosing, which removes the temp page.
        Me.ParentForm.Close()

    End Sub

    ''' <summary>
    ''' フォームクローズ処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmParent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles frmParent.FormClosing


        Try
            ' Any error during deletion, such as the file still being in use, is ignored.
            If (File.Exists(strSavePath)) Then
                File.Delete(strSavePath)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Async Sub runs without being awaited from Load; CoreWebView2 exists only after
    ''' EnsureCoreWebView2Async, so the settings and handlers must follow it.
    ''' </summary>
    Private Async Sub psbInitializeWebView2()

        'userdatafolder以外の書き込みでおちる。
        'https://learn.microsoft.com/ja-jp/microsoft-edge/webview2/concepts/location-of-webview2-user-data-folder
        Dim userDataFolder As String = Path.Combine(Path.GetTempPath(), "kokuhowebview2cache")

        ' A fixed user data folder under the temp path gives WebView2 a folder it can write to.
        Dim environment = Await Microsoft.Web.WebView2.Core.CoreWebView2Environment.CreateAsync(Nothing, userDataFolder)
        Await WebBrowser.EnsureCoreWebView2Async(environment)

        'IEでのサイト表示のままだったのでedgeのwebの設定に変更
        WebBrowser.CoreWebView2.Settings.AreDefaultContextMenusEnabled = False
        WebBrowser.CoreWebView2.Settings.AreDevToolsEnabled = False
        WebBrowser.CoreWebView2.Settings.IsZoomControlEnabled = False
        WebBrowser.CoreWebView2.Settings.AreBrowserAcceleratorKeysEnabled = False
        WebBrowser.CoreWebView2.Settings.IsPinchZoomEnabled = False
        WebBrowser.CoreWebView2.Settings.IsSwipeNavigationEnabled = False

        ' Attached here because CoreWebView2 is not available until initialization has finished.
        AddHandler Me.WebBrowser.CoreWebView2.NewWindowRequested, AddressOf webBrowser_NewWindowRequested
        AddHandler Me.WebBrowser.CoreWebView2.DownloadStarting, AddressOf webBrowser_DownloadStarting

    End Sub


End Class
