Imports System.IO
Imports TorneLix.TS
Imports TorneLix.TS.dstMasterTableAdapters
Imports TorneLix.TS.dstSettingTableAdapters
Imports TorneLix.TS.dstTransactionTableAdapters
Imports Xunit

''' <summary>The table adapters write and read real files under the TSDATA folder beside the runner's BIN folder.</summary>
<Collection("TSDATA")>
Public Class DataTests
    ''' <summary>
    ''' Deletes the whole data folder so every test starts with no files on disk; the shared
    ''' "TSDATA" collection keeps xUnit from running these tests in parallel with others that use
    ''' the same folder.
    ''' </summary>
    Public Sub New()
        If Directory.Exists(clsConstPath.GCstrDataFolder) Then Directory.Delete(clsConstPath.GCstrDataFolder, True)
    End Sub

    <Fact>
    Public Sub OfficeIsWrittenEncryptedReadBackAndDeletedWithItsRows()
        Dim ds As New dstMaster
        Dim m01 = ds.M01.NewM01Row()
        m01("JigyoshoNo") = "1310000001" : m01("Password") = "pass01" : m01("MeishoKanji") = "テスト事業所"
        ds.M01.AddM01Row(m01)
        ' With True the row is written in the encrypted form, and Update is expected to report one
        ' row written; the file name comes from GCstrJigyoshoFileEnc filled with the office
        ' number.
        Assert.Equal(1, New clsM01TableAdapter().Update(ds.M01, True))
        Dim file As String = String.Format(clsConstPath.GCstrJigyoshoFileEnc, "1310000001")
        ' The office name's UTF-8 text must not appear in the raw file bytes, which shows the name
        ' was not stored as plain UTF-8.
        Assert.DoesNotContain("テスト事業所", System.Text.Encoding.UTF8.GetString(IO.File.ReadAllBytes(file)))

        ' The M03 and T01 rows carry the same office number so that the search-key reads and
        ' deletes below find them alongside the office.
        Dim m03 = ds.M03.NewM03Row()
        m03("JigyoshoNo") = "1310000001" : m03("ServiceShuruiCode") = "11" : m03("RegisterDate") = "20240401000000000"
        m03("TekiyouKaishiNengetsu") = "202404" : m03("KoufuJyoutai") = "届出済"
        ds.M03.AddM03Row(m03)
        Call New clsM03TableAdapter().Update(ds.M03)
        Dim tr As New dstTransaction
        Dim t01 = tr.T01.NewT01Row()
        t01("JigyoshoNo") = "1310000001" : t01("SoshinNichiji") = "20240410120000" : t01("TotatsuNo") = "A1"
        tr.T01.AddT01Row(t01)
        Call New clsT01TableAdapter().Update(tr.T01)

        ' A fresh dataset is filled so that the values checked come from the files and not from
        ' the rows still held in memory.
        Dim back As New dstMaster
        Assert.Equal(1, New clsM01TableAdapter().FillByKey(back.M01, "1310000001"))
        Assert.Equal("テスト事業所", back.M01(0).MeishoKanji)
        Assert.Equal("pass01", back.M01(0).Password)
        ' RegisterDate was never set on the written row, so a non-empty value read back means
        ' Update filled it in.
        Assert.NotEqual("", back.M01(0).RegisterDate)
        Assert.Equal(1, New clsM03TableAdapter().FillBySearchKey(back.M03, "1310000001"))
        Assert.Equal("届出済", back.M03(0).KoufuJyoutai)
        Assert.Equal(1, New clsT01TableAdapter().FillBySearchKey(tr.T01, "1310000001"))
        Assert.Equal("A1", tr.T01(0).TotatsuNo)

        ' Delete only marks the row; the following Update is what removes the office from disk.
        back.M01(0).Delete()
        Call New clsM01TableAdapter().Update(back.M01, True)
        ' DeleteBySearchKey is expected to return True when it removes the rows for that office.
        Assert.True(New clsT01TableAdapter().DeleteBySearchKey("1310000001"))
        Assert.True(New clsM03TableAdapter().DeleteBySearchKey("1310000001"))
        ' Each fill now returns 0, so nothing is left of the office, its M03 rows or its T01 rows.
        Assert.Equal(0, New clsM01TableAdapter().FillByKey(back.M01, "1310000001"))
        Assert.Equal(0, New clsM03TableAdapter().FillBySearchKey(back.M03, "1310000001"))
        Assert.Equal(0, New clsT01TableAdapter().FillBySearchKey(tr.T01, "1310000001"))

        ' The plain form (enc False), which the version 1.0 conversion reads, is written and deleted as plain files.
        Dim plain = back.M01.NewM01Row()
        plain("JigyoshoNo") = "1310000001" : plain("Password") = "pass01"
        back.M01.AddM01Row(plain)
        Call New clsM01TableAdapter().Update(back.M01, False)
        ' Passing False to FillByKey reads the plain form back, and exactly one row is expected.
        Assert.Equal(1, New clsM01TableAdapter().FillByKey(back.M01, "1310000001", False))
        back.M01(0).Delete()
        Call New clsM01TableAdapter().Update(back.M01, False)
        Assert.Equal(0, New clsM01TableAdapter().FillByKey(back.M01, "1310000001", False))
    End Sub

    <Fact>
    Public Sub PathInfoRoundTripsAndReadsNothingWithoutItsFile()
        Dim ds As New dstSetting
        Dim adapter As New clsPathInfoTableAdapter
        ' With no file present Fill returns 0 instead of failing.
        Assert.Equal(0, adapter.Fill(ds.PathInfo))
        ' Path3 is empty and Path4 holds non-ASCII text, so both an empty value and Japanese
        ' characters must survive the round trip.
        ds.PathInfo.AddPathInfoRow("C:\a", "C:\b", "", "D:\パス")
        adapter.Update(ds.PathInfo)

        Dim back As New dstSetting
        ' Read into a new dataset so the four values come from the file just written.
        Assert.Equal(1, adapter.Fill(back.PathInfo))
        Assert.Equal({"C:\a", "C:\b", "", "D:\パス"}, {back.PathInfo(0).Path1, back.PathInfo(0).Path2, back.PathInfo(0).Path3, back.PathInfo(0).Path4})
    End Sub

    <Fact>
    Public Sub ReadingAFileThatAccessIsDeniedToFailsInsteadOfReadingNothing()
        ' Mono denies access to a folder opened as a file, as Windows does to a file the user may not read.
        Dim denied As String = Path.Combine(clsConstPath.GCstrDataFolder, "denied")
        ' A directory is created where a file is expected, so opening it as a file is refused.
        Directory.CreateDirectory(denied)
        ' The plain text reader and the encrypted binary reader must both raise
        ' clsDataAccessException rather than return empty data.
        Assert.Throws(Of clsDataAccessException)(Function() clsFile.gfnReadFile(denied))
        Assert.Throws(Of clsDataAccessException)(Function() clsFile.gfnReadBinaryFileEnc(denied))
    End Sub

    <Fact>
    Public Sub DeletingAUsersTransactionDataRemovesOnlyThatUser()
        Dim tr As New dstTransaction
        ' Two users are written so the delete can be shown to leave the second user's rows alone.
        For Each id As String In {"HJ1310000001", "HJ1310000002"}
            Dim o = tr.T02Oshirase.NewT02OshiraseRow()
            o.OshiraseBangou = "N-" & id : o.Title = "お知らせ"
            tr.T02Oshirase.AddT02OshiraseRow(o)
            ' The notice table is written per user id and then cleared, so the next pass writes
            ' only its own row.
            Call New clsT02OshiraseTableAdapter().Update(tr.T02Oshirase, id)
            tr.T02Oshirase.Clear()
            Dim a = tr.T02Auth.NewT02AuthRow()
            ' The office number is the user id without its first two characters, e.g.
            ' "HJ1310000001" gives "1310000001".
            a("UserId") = id : a("JigyoshoNo") = id.Substring(2)
            tr.T02Auth.AddT02AuthRow(a)
            Dim l = tr.T05.NewT05Row()
            l("UserId") = id
            tr.T05.AddT05Row(l)
        Next
        ' The auth and T05 rows for both users are written once, after the loop has added them
        ' all.
        Call New clsT02AuthTableAdapter().Update(tr.T02Auth)
        Call New clsT05TableAdapter().Update(tr.T05)

        clsDataCommon.deleteTransactionDataByUserId("HJ1310000001")

        ' The first user's notices are gone while the second user's single notice remains, with
        ' its own number.
        Assert.Equal(0, New clsT02OshiraseTableAdapter().FillByUserId(tr.T02Oshirase, "HJ1310000001"))
        Assert.Equal(1, New clsT02OshiraseTableAdapter().FillByUserId(tr.T02Oshirase, "HJ1310000002"))
        Assert.Equal("N-HJ1310000002", tr.T02Oshirase(0).OshiraseBangou)
        ' Only the second user's auth row is left, and T05 keeps exactly one row.
        Assert.Equal(1, New clsT02AuthTableAdapter().Fill(tr.T02Auth))
        Assert.Equal("HJ1310000002", tr.T02Auth(0).UserId)
        Assert.Equal(1, New clsT05TableAdapter().Fill(tr.T05))
    End Sub
End Class
