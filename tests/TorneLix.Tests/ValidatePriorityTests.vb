Imports System.IO
Imports System.Text
Imports Xunit

Public Class ValidatePriorityTests
    Private Shared Function WriteSjis(text As String) As String
        ' The new temp file is overwritten with Shift_JIS bytes, the same encoding the validator
        ' reads.
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllText(path, text, Encoding.GetEncoding("Shift_JIS"))
        Return path
    End Function

    <Fact>
    Public Sub PreCheckPassesCrLfAndRefusesBareCr()
        Dim ok As New TorneLix.TS.clsValidatePriority(WriteSjis("1,事業所" & vbCrLf & "2,利用者" & vbCrLf))
        Assert.True(ok.gfnValidateFile())
        Assert.True(ok.CheckResult_NewLineCode)

        ' A single bare CR between the second and third lines is enough to fail the whole file and
        ' its newline flag.
        Dim bad As New TorneLix.TS.clsValidatePriority(WriteSjis("1,a" & vbCrLf & "2,b" & vbCr & "3,c"))
        Assert.False(bad.gfnValidateFile())
        Assert.False(bad.CheckResult_NewLineCode)
    End Sub
End Class
