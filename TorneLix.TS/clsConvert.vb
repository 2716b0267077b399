''' <summary>
''' Runs one-time data conversions at startup and records each attempt as a row in T06, so a
''' conversion that succeeded is skipped on later runs. gfnExecuteConvert loads T06. For each
''' conversion ID that has no OK row, it runs that conversion's worker, then appends and saves a row
''' holding OK or NG, the current version and any error message. An NG row leaves the conversion to
''' be retried on the next start. The two workers change M01 and M03 through their table adapters,
''' and the XML error handler deletes a faulty file and reports it.
''' </summary>
Public Class clsConvert

    ''' <summary>
    ''' データコンバートを行います。
    ''' </summary>
    Public Shared Sub gfnExecuteConvert()

        'XML例外発生時イベント設定
        AddHandler clsXml.XmlException, AddressOf clsXml_XmlException

        'データテーブルアダプター
        Dim clsT06Adapter As dstTransactionTableAdapters.clsT06TableAdapter = Nothing
        '取引データ
        Dim clsT06 As dstTransaction = Nothing

        ' If T06 cannot be loaded, no conversion runs, because without its rows the code cannot
        ' tell which conversions already succeeded.
        Try
            'DB操作クラスのインスタンスを作成
            clsT06Adapter = New dstTransactionTableAdapters.clsT06TableAdapter
            'データテーブルのインスタンスを作成
            clsT06 = New dstTransaction

            'データ取り込み
            clsT06Adapter.Fill(clsT06.T06)

        Catch ex As Exception
            'エラーハンドラ
            clsError.gsbOutput(clsConstConvert.GCstrConvertProcessName _
                                , clsVersion.gfnGetTSVersion _
                                        , ApplicationMode.製品モード _
                                            , ex _
                                                , "特定できないエラーです。" _
                                                    , "")
            Return
        End Try

        ' The conversion ID is placed into the OK filter, and zero matches means this conversion
        ' has never succeeded, for example on a first run or when only NG rows exist so far.
        If clsT06.T06.Select(String.Format(clsConstConvert.GCstrConvertResultOKSearch, clsConstConvert.GCstrConvertIdAddJigyoshoJohoPassword)).Length = 0 Then

            Dim strResult As String = String.Empty
            Dim strErrorMessage As String = String.Empty

            ' Stays False when the worker throws, so the completion message appears only after
            ' passwords were actually filled in.
            Dim blnUpdated As Boolean = False

            Try
                blnUpdated = pfnAddPasswordToJigyoshoFile()

                ' OK is recorded even when the worker found nothing to change and returned False,
                ' so an empty M01 also marks this conversion as done.
                strResult = clsConstConvert.GCstrConvertResultOK
            Catch ex As Exception
                'エラーハンドラ
                clsError.gsbOutput(clsConstConvert.GCstrConvertProcessName _
                                        , clsVersion.gfnGetTSVersion _
                                            , ApplicationMode.製品モード _
                                                , ex _
                                                    , "特定できないエラーです。" _
                                                        , "")
                strResult = clsConstConvert.GCstrConvertResultNG
                strErrorMessage = ex.Message
            End Try

            ' The result row is saved in its own Try, so a failed save is logged without stopping
            ' the second conversion; since no OK row was stored, the conversion runs again on the
            ' next start.
            Try
                'データテーブルへの挿入
                Dim insRow As dstTransaction.T06Row = clsT06.T06.NewT06Row
                insRow.ConvertId = clsConstConvert.GCstrConvertIdAddJigyoshoJohoPassword
                insRow.ConvertName = clsConstConvert.GCstrConvertNameAddJigyoshoJohoPassword
                insRow.ConvertResult = strResult
                insRow.SystemVersion = clsVersion.gfnGetTSVersion()
                insRow.ErrorMessage = strErrorMessage
                clsT06.T06.AddT06Row(insRow)

                ' Rows loaded by Fill are unchanged, so the pending insert is the new row, plus
                ' any earlier row whose save failed.
                clsT06Adapter.Update(clsT06.T06)
            Catch ex As Exception
                'エラーハンドラ
                clsError.gsbOutput(clsConstConvert.GCstrConvertProcessName _
                                        , clsVersion.gfnGetTSVersion _
                                            , ApplicationMode.製品モード _
                                                , ex _
                                                    , "特定できないエラーです。" _
                                                        , "")
            End Try


            ' Checked after the result row has been saved, so the message follows the recorded
            ' outcome.
            If blnUpdated Then
                clsMessageBox.gfnShowInfomationMessage(InfomationMessage.パスワード情報追加完了メッセージ)
            End If
        End If

        ' Checked independently of the first conversion, so it runs whether or not the first one
        ' succeeded.
        If clsT06.T06.Select(String.Format(clsConstConvert.GCstrConvertResultOKSearch, clsConstConvert.GCstrConvertIdDeleteDisabledShoguKaizen)).Length = 0 Then

            Dim strResult As String = String.Empty
            Dim strErrorMessage As String = String.Empty

            Try
                ' The Boolean result is ignored, and success is judged only by whether an
                ' exception was thrown.
                pfnDeleteMistakeCareerPathData()

                strResult = clsConstConvert.GCstrConvertResultOK
            Catch ex As Exception
                'エラーハンドラ
                clsError.gsbOutput(clsConstConvert.GCstrConvertProcessName _
                                        , clsVersion.gfnGetTSVersion _
                                            , ApplicationMode.製品モード _
                                                , ex _
                                                    , "特定できないエラーです。" _
                                                        , "")
                strResult = clsConstConvert.GCstrConvertResultNG
                strErrorMessage = ex.Message
            End Try

            Try
                'データテーブルへの挿入
                Dim insRow As dstTransaction.T06Row = clsT06.T06.NewT06Row
                insRow.ConvertId = clsConstConvert.GCstrConvertIdDeleteDisabledShoguKaizen
                insRow.ConvertName = clsConstConvert.GCstrConvertNameDeleteDisabledShoguKaizen
                insRow.ConvertResult = strResult
                insRow.SystemVersion = clsVersion.gfnGetTSVersion()
                insRow.ErrorMessage = strErrorMessage
                clsT06.T06.AddT06Row(insRow)

                clsT06Adapter.Update(clsT06.T06)
            Catch ex As Exception
                'エラーハンドラ
                clsError.gsbOutput(clsConstConvert.GCstrConvertProcessName _
                                    , clsVersion.gfnGetTSVersion _
                                        , ApplicationMode.製品モード _
                                            , ex _
                                                , "特定できないエラーです。" _
                                                    , "")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Version1.0用の事業所ファイルに対しパスワード情報を追加します。
    ''' </summary>
    Private Shared Function pfnAddPasswordToJigyoshoFile() As Boolean

        ' Returns True only when at least one row had a blank password filled in and was saved.
        Dim blnResult As Boolean = False

        Dim dtAdapter As dstMasterTableAdapters.clsM01TableAdapter = New dstMasterTableAdapters.clsM01TableAdapter
        Dim dst As New dstMaster

        ' When zero rows are loaded, the function returns False without touching the table.
        If dtAdapter.Fill(dst.M01, False) <> 0 Then

            Dim strPasswordColumn As String = dst.M01.PasswordColumn.ColumnName

            ' The filter matches both NULL and empty-string passwords, so each blank form is
            ' filled.
            Dim dr() As DataRow = dst.M01.Select(strPasswordColumn & " IS NULL OR " & strPasswordColumn & " = ''")

            If dr.Length <> 0 Then

                For Each _dr As DataRow In dr
                    ' Every matched row receives the same fixed default value.
                    _dr(strPasswordColumn) = "0000"
                Next

                dtAdapter.Update(dst.M01, True)

                dtAdapter.AllDelete(False)

                blnResult = True
            End If
        End If

        Return blnResult

    End Function

    ''' <summary>
    ''' 処遇改善の制度策定以降のキャリアパス情報（該当/非該当）に対し誤って挿入されている可能性のあるデータを削除します。
    ''' </summary>
    Private Shared Function pfnDeleteMistakeCareerPathData() As Boolean

        ' Returns True only when rows were deleted and saved; the caller does not use this value.
        Dim blnResult As Boolean = False

        Dim dtAdapter As dstMasterTableAdapters.clsM03TableAdapter = New dstMasterTableAdapters.clsM03TableAdapter
        Dim dst As New dstMaster

        If dtAdapter.Fill(dst.M03) <> 0 Then

            Dim strTekiyouKaishiNengetsuColumn As String = dst.M03.TekiyouKaishiNengetsuColumn.ColumnName
            Dim strCareerPathColumn As String = dst.M03.CareerPathColumn.ColumnName

            ' The start column is compared as text against the literal, so the order is only
            ' correct when values share its six-character form; the CareerPath value must equal
            ' exactly one of the two listed strings.
            Dim dr() As DataRow = dst.M03.Select(strTekiyouKaishiNengetsuColumn & " >= '201010'" _
                                                    & " AND (" & strCareerPathColumn & " = '該当'" _
                                                    & " OR " & strCareerPathColumn & " = '非該当')")
            If dr.Length <> 0 Then
                For Each _dr As DataRow In dr
                    ' Delete only marks each row as deleted; the rows are removed from the
                    ' database by the Update below.
                    _dr.Delete()
                Next

                dtAdapter.Update(dst.M03)

                blnResult = True
            End If
        End If

        Return blnResult

    End Function

    ''' <summary>
    ''' エラーがある場合は、該当のXMLファイルを削除します。
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">発生した例外が持つ情報（ファイル名称、例外を発生させたデータ情報）</param>
    Public Shared Sub clsXml_XmlException(ByVal sender As Object, ByVal e As XmlErrorEventArgs)

        'ファイル名(拡張子なし)
        Dim strFileName As String = _
            System.IO.Path.GetFileNameWithoutExtension(e.FilePath)

        'ファイルを削除する
        clsFile.gsbDeleteFile(e.FilePath, e.DataInfo)

        'エラーメッセージ
        clsMessageBox.gfnShowErrorMessage(ErrorMessage.データエラーのメッセージ, e.DataInfo)

    End Sub

End Class
