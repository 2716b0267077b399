Imports System.IO
Imports System.Text
Imports TorneLix.TS
Imports Xunit

''' <summary>
''' 請求ファイルの取込チェックを、取込画面（frmTorikomiProgress）と同じ順に clsCsv → clsValidateFile で通す。
''' </summary>
Public Class ValidateTests
    Implements IDisposable

    Private Const JigyoshoNo As String = "1310000001"
    Private ReadOnly _master As String = MasterTests.CreateSeededMaster()

    Public Sub New()
        clsTanisuhyoMaster.SetTanisuhyoMasterFilePath(_master)
        clsTanisuhyoMaster.ClearAllCache()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clsTanisuhyoMaster.ClearAllCache()
        File.Delete(_master)
    End Sub

    ''' <summary>項目数 n のデータレコード（先頭8項目は共通、以降は values で上書き）</summary>
    Friend Shared Function Rec(n As Integer, id As String, kind As String, ym As String, Optional jukyusha As String = "",
                               Optional values As Dictionary(Of Integer, String) = Nothing) As String
        Dim f(n - 1) As String
        For i As Integer = 0 To n - 1 : f(i) = "" : Next
        f(0) = "2" : f(2) = id : f(3) = kind : f(4) = ym : f(5) = "131016" : f(6) = JigyoshoNo : f(7) = jukyusha
        If values IsNot Nothing Then
            For Each kv In values : f(kv.Key) = kv.Value : Next
        End If
        Return String.Join(",", f)
    End Function

    ''' <summary>コントロール・データ・エンドレコードを付けて Shift_JIS で書き、取込チェックを通してエラー表を返す</summary>
    Friend Shared Function Validate(dataType As String, records As String(), Optional seikyuDate As String = "20240510",
                                    Optional control As String = Nothing) As dstError.ErrorsDataTable
        Dim lines As New List(Of String)
        lines.Add(If(control, String.Format("1,1,0,{0},{1},0,{2},0,1,{3}", records.Length, dataType, JigyoshoNo, seikyuDate.Substring(0, 6))))
        For i As Integer = 0 To records.Length - 1
            Dim f As String() = records(i).Split(","c)
            f(1) = CStr(i + 2)
            lines.Add(String.Join(",", f))
        Next
        lines.Add("3," & (records.Length + 2))
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllText(path, String.Join(vbCrLf, lines) & vbCrLf, Encoding.GetEncoding("Shift_JIS"))
        Try
            clsProgress.FileWeights(dataType) = New clsProgress.clsValidateWeight(1, False)
            Dim validator As New clsValidateFile()
            validator.gfnValidateFile(path, dataType, JigyoshoNo, seikyuDate, "13", clsCsv.gfnGetCSVFileData(path))
            Return validator.Errors
        Finally
            File.Delete(path)
        End Try
    End Function

    Friend Shared Function Rows(errors As dstError.ErrorsDataTable) As IEnumerable(Of dstError.ErrorsRow)
        Return errors.Rows.Cast(Of dstError.ErrorsRow)()
    End Function

    Private Shared Function Codes(errors As dstError.ErrorsDataTable) As String
        Return String.Join(" ", Rows(errors).Select(Function(r) r.ErrorCode & ":" & r.ErrorNaiyo & ":" & r.ErrorJouhoShosai))
    End Function

    Private Shared Function Seikyusho(Optional kind02 As Dictionary(Of Integer, String) = Nothing) As String()
        Return {Rec(20, "J111", "01", "202404"), Rec(20, "J111", "02", "202404", values:=If(kind02, New Dictionary(Of Integer, String) From {{8, "11"}})),
                Rec(40, "J121", "01", "202404", "1234567890")}
    End Function

    <Fact>
    Public Sub ValidFilePasses()
        Dim errors = Validate("J11", Seikyusho())
        Assert.True(errors.Count = 0, Codes(errors))
    End Sub

    <Fact>
    Public Sub BrokenControlRecordIsRefused()
        Dim errors = Validate("J11", Seikyusho(), control:="1,1,0,5,J11,0," & JigyoshoNo & ",0,1,202405")
        Assert.Contains(Rows(errors), Function(r) r.ErrorCode = "TS011" AndAlso r.ErrorNaiyo.Contains("レコード件数"))
    End Sub

    <Fact>
    Public Sub WrongCodeValueIsRefused()
        Dim errors = Validate("J11", Seikyusho(New Dictionary(Of Integer, String) From {{8, "99"}}))
        Assert.Contains(Rows(errors), Function(r) r.ErrorCode = "EA02" AndAlso r.ErrorJouhoShosai.Contains("「99」"))
    End Sub
End Class
