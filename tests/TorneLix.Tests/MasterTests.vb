Imports System.IO
Imports Mono.Data.Sqlite
Imports TorneLix.TS
Imports Xunit

''' <summary>
''' 単位数表マスタを業務チェックと同じく clsTanisuhyoMaster で引く。マスタは種 (TanisuhyoMaster.sql) を
''' 流し込んだ一時の SQLite ファイル。
''' </summary>
Public Class MasterTests
    Implements IDisposable

    ''' <summary>種を流し込んだマスタファイルを一時フォルダに作り、そのパスを返す。</summary>
    Public Shared Function CreateSeededMaster() As String
        ' A GUID in the name gives every caller its own file in the temp folder; the .mdb name
        ' holds a SQLite database.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "TanisuhyoMaster-" & Guid.NewGuid().ToString("N") & ".mdb")
        ' The seed script is read from beside the test assembly and run against the new file.
        Execute(path, File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TanisuhyoMaster.sql")))
        Return path
    End Function

    Private Shared Sub Execute(path As String, sql As String)
        Using connection As New SqliteConnection("Data Source=" & path)
            connection.Open()
            Using command As SqliteCommand = connection.CreateCommand()
                ' The whole script is passed as a single command text.
                command.CommandText = sql
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The field initializer runs before the constructor body, so the file exists when the
    ''' constructor points the lookup at it.
    ''' </summary>
    Private ReadOnly _path As String = CreateSeededMaster()

    Public Sub New()
        clsTanisuhyoMaster.SetTanisuhyoMasterFilePath(_path)
        ' Cached results from a previous test's master are dropped so lookups read this file.
        clsTanisuhyoMaster.ClearAllCache()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clsTanisuhyoMaster.ClearAllCache()
        ' The cache is cleared before the file is deleted, so no later lookup returns rows from
        ' this file.
        File.Delete(_path)
    End Sub

    <Theory>
    <InlineData("202403", "256")>
    <InlineData("202404", "263")>
    Public Sub CodeValidInMonthIsFoundWithItsUnits(month As String, units As String)
        ' Service code 111111 has a different unit count in each month: 256 in 202403, 263 in
        ' 202404.
        Dim rows = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode("111111", month)
        Assert.Equal(units, Assert.Single(rows).gosei_tani_cnt)
        ' Code 631111 has the same 604 units in both months.
        Assert.Equal("604", Assert.Single(clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode("631111", month)).gosei_tani_cnt)
        Assert.True(clsTanisuhyoMaster.CheckExistEffectiveSeikyuJByServiceShuruiCode("11", month))
    End Sub

    <Fact>
    Public Sub CodeOutsideItsPeriodIsNotFound()
        ' Code 229111 is found in 202103 but not in 202404.
        Assert.Empty(clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode("229111", "202404"))
        Assert.Single(clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode("229111", "202103"))
        ' The check without a month finds 229111 whatever its period, and 229999 is not in the
        ' seed at all.
        Assert.True(clsTanisuhyoMaster.CheckExistSeikyuJByServiceCode("229111"))
        Assert.False(clsTanisuhyoMaster.CheckExistSeikyuJByServiceCode("229999"))
        ' Kind 63 has no K record in effect in 202003.
        Assert.False(clsTanisuhyoMaster.CheckExistEffectiveSeikyuKByServiceShuruiCode("63", "202003"))
    End Sub

    <Fact>
    Public Sub CachedLookupIsClearedByClearAllCache()
        Assert.Single(clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode("461111", "202404"))
        ' Kind 46 rows are deleted straight from the database, bypassing the lookup class.
        Execute(_path, "DELETE FROM tani_cnt_seikyu WHERE srv_kindcd = '46'")
        ' The lookup still returns the deleted row because the earlier result is served from the
        ' cache.
        Assert.Single(clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode("461111", "202404"))
        clsTanisuhyoMaster.ClearAllCache()
        ' After ClearAllCache the lookup reads the file again and finds nothing.
        Assert.Empty(clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode("461111", "202404"))
    End Sub

    <Fact>
    Public Sub KetteiAndTankaAreLookedUpByKindAndMonth()
        Assert.True(clsTanisuhyoMaster.CheckExistEffectiveKetteiJByServiceShuruiCode("22", "202404"))
        Assert.True(clsTanisuhyoMaster.CheckExistKetteiKByServiceCode("611111"))
        Assert.Single(clsTanisuhyoMaster.GetKetteiRecordsJByServiceCode("221111"))
        ' Kind 22 has two unit prices in effect in 202404; they are sorted so the check does not
        ' depend on row order.
        Assert.Equal({"100", "112"}, clsTanisuhyoMaster.GetEffectiveTankaRecordsJByServiceShuruiCode("22", "202404").Select(Function(t) t.tani_tanka).OrderBy(Function(t) t))
        Assert.Empty(clsTanisuhyoMaster.GetEffectiveTankaRecordsKByServiceShuruiCode("61", "202003"))
    End Sub

    <Theory>
    <InlineData("111111", "")>
    <InlineData("119999", "EE07")>
    <InlineData("229111", "EE15")>
    Public Sub BusinessChecksRefuseServiceCodeUnknownOrOutOfPeriod(serviceCode As String, errorCodes As String)
        ' The fourth record, a J121 record of kind 03, carries the service code under test in
        ' field 8.
        Dim records As String() = {ValidateTests.Rec(20, "J111", "01", "202404"),
                                   ValidateTests.Rec(20, "J111", "02", "202404", values:=New Dictionary(Of Integer, String) From {{8, "11"}}),
                                   ValidateTests.Rec(40, "J121", "01", "202404", "1234567890"),
                                   ValidateTests.Rec(15, "J121", "03", "202404", "1234567890", New Dictionary(Of Integer, String) From {{8, serviceCode}})}
        Dim errors = ValidateTests.Rows(ValidateTests.Validate("J11", records))
        ' The error codes are joined with spaces; an empty string means a known code in period
        ' passes with no errors.
        Assert.Equal(errorCodes, String.Join(" ", errors.Select(Function(r) r.ErrorCode)))
    End Sub
End Class
