' Hooks the application's Startup, UnhandledException and StartupNextInstance events. On startup
' it reads the installed version from the registry and collects every office number from the M01
' key view. It then asks the update manager whether an update program was launched: if one was,
' startup is cancelled; otherwise the one-time data conversions in clsConvert run. Unhandled
' exceptions are logged through clsError, and if that logging itself fails, a fixed dialog is
' shown and stack traces are written to the log file.
Imports TorneLix.SystemUpdate

Namespace My
Partial Class MyApplication

    ''' <summary>エラーログ書式</summary>    
    Private Const GCstrErrorLogFormat As String = "{0}" & vbCrLf & "   {1} " & vbCrLf

    ''' <summary> 処理概要：アプリケーション定義の起動設定を行います。 </summary>
    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

        'アプリケーションの更新チェック
        Dim strNowVersion As String = String.Empty
        Try
            '現在のバージョンを取得する
            strNowVersion = clsRegistry.gfnGetValue( _
                                "SOFTWARE\自立支援\取込送信V2", "Version")

            If String.IsNullOrEmpty(strNowVersion) Then
                ' An empty or missing value is handled like a read failure, so the catch below
                ' reports both cases with the same message.
                Throw New Exception
            End If
        Catch ex As Exception
            ' The caught exception is replaced by one that carries only this message, so the
            ' registry error details are not passed on.
            Throw New Exception("取込送信のレジストリ値が取得できません。")
        End Try


        '事業所番号の配列
        Dim lstJigyoshoNo As New List(Of String)

        Dim dtAdapter As dstMasterTableAdapters.clsM01KeyViewTableAdapter
        Dim dst As dstMaster

        'インスタンスの生成
        dtAdapter = New dstMasterTableAdapters.clsM01KeyViewTableAdapter
        dst = New dstMaster

        '取得
        dtAdapter.Fill(dst.M01KeyView, True)

        ' When the view has no rows the list stays empty, and the update check receives a
        ' zero-length array.
        If dst.M01KeyView IsNot Nothing AndAlso _
                        dst.M01KeyView.Count <> 0 Then

            'レコードが存在する場合

            For i As Integer = 0 To dst.M01KeyView.Count - 1

                '事業所番号を追加
                lstJigyoshoNo.Add(dst.M01KeyView(i).JigyoshoNo)

            Next
        End If

        ' True means an update program was launched, and setting e.Cancel stops this application
        ' from continuing its own startup.
        If UpdateManager.gfnCheckUpdateAuto(strNowVersion, lstJigyoshoNo.ToArray, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) Then
            'アップデートプログラムを起動した場合
            e.Cancel = True
            Exit Sub
        End If

        ' Reached only when no update program was launched, so the conversions never run in a
        ' startup that is being handed over to an update.
        clsConvert.gfnExecuteConvert()

    End Sub

    ''' <summary> 処理概要：アプリケーション定義の起動後未処理例外処理設定を行います。 </summary>
    Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

        '未処理例外をハンドルする場合True
        e.ExitApplication = False

        ' Because ExitApplication was set to False above, the process keeps running after the
        ' error has been reported.
        Try
            clsError.gsbOutput("不明" _
                                , "不明" _
                                        , ApplicationMode.製品モード _
                                            , e.Exception _
                                                , "特定できないエラーです。" _
                                                    , "")

        Catch ExcpError As Exception
            ' This fallback runs when clsError itself throws: it shows a fixed system-error
            ' dialog, then writes stack traces straight to the log file.
            Try
                'システムエラーダイアログを表示
                MessageBox.Show("(システムエラー)" & vbCrLf & "特定できないエラーです。" & vbCrLf & "電子請求ヘルプデスクにご連絡ください。", "システムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

                '未処理例外個所を求め、ファイルに書き込む
                Dim strStackTrace As String = e.Exception.StackTrace
                ' Appends the stack traces of at most two nested inner exceptions, outermost
                ' first; any deeper levels are not written.
                If e.Exception.InnerException IsNot Nothing Then

                    strStackTrace = strStackTrace & e.Exception.InnerException.StackTrace

                    If e.Exception.InnerException.InnerException IsNot Nothing Then

                        strStackTrace = strStackTrace & e.Exception.InnerException.InnerException.StackTrace

                    End If
                End If

                ' False overwrites the file, so it holds only the traces from the most recent
                ' failure.
                My.Computer.FileSystem.WriteAllText(clsConstPath.GCstrLogFile, strStackTrace, False)

            Catch ex As Exception
                'ログの出力に失敗しました
                MessageBox.Show("ログに出力できませんでした。")
            End Try
        End Try

    End Sub

    ''' <summary> 処理概要：インスタンスが２つ以上起動された時に１つめを起動し、２つめは終了してメッセージ表示を行います。 </summary>
    Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance

        ' MainForm can be Nothing while the first instance is still starting; the duplicate-launch
        ' message is shown either way.
        If MainForm IsNot Nothing Then
            '１つめのフォームをアクティブにする
            MainForm.Activate()
        End If
        'メッセージを表示
        clsMessageBox.gfnShowErrorMessage(ErrorMessage.二重起動エラー)

    End Sub

End Class
End Namespace
