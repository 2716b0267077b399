Imports Microsoft.Win32
Imports Xunit

Public Class VersionListTests
    <Fact>
    Public Sub ListsInstalledToolsWithAVersionInOrder()
        Dim keys As String() = {"SOFTWARE\自立支援\簡易入力V2\障害福祉サービス", "SOFTWARE\自立支援\簡易入力V2\地域生活支援事業",
            "SOFTWARE\自立支援\簡易入力V2\障害児施設支援", "SOFTWARE\自立支援\取込送信V2", "SOFTWARE\kokuho\ManualViewer", "SOFTWARE\kokuho\ToiawasehyoNyuryoku"}
        ' Matched by index to keys. Nothing deletes the value, while "" stores an empty string.
        Dim versions As String() = {"2.3.0", Nothing, "", "1.0.5", "3.1", Nothing}
        ' Original values are kept and put back in Finally, so the machine's registry is left as
        ' found.
        Dim saved(5) As Object
        For i As Integer = 0 To 5
            Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(keys(i))
                saved(i) = k.GetValue("Version")
                ' DeleteValue with False does not throw when the value is already missing.
                If versions(i) Is Nothing Then k.DeleteValue("Version", False) Else k.SetValue("Version", versions(i))
            End Using
        Next
        Try
            Using frm As New TorneLix.frmVersionList()
                frm.Show()
                Dim grid = DirectCast(frm.Controls("dgvVersion"), Windows.Forms.DataGridView)
                Dim rows = grid.Rows.Cast(Of Windows.Forms.DataGridViewRow).Select(Function(r) r.Cells(0).Value & "=" & r.Cells(1).Value).ToArray()
                ' Only keys with a non-empty version appear, in key order. Cells holding Nothing
                ' join as "=", because & treats Nothing as an empty string.
                Assert.Equal({"簡易入力システム(障害福祉サービス)=2.3.0", "取込送信システム=1.0.5", "マニュアルビューア=3.1", "=", "=", "=", "=", "=", "="}, rows)
            End Using
        Finally
            For i As Integer = 0 To 5
                Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(keys(i))
                    ' Original values are put back, and a value that was absent is deleted again.
                    If saved(i) Is Nothing Then k.DeleteValue("Version", False) Else k.SetValue("Version", saved(i))
                End Using
            Next
        End Try
    End Sub
End Class
