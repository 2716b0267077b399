' アップデートプログラム（資産区分 00）の代わりに動く小さなプログラム。
' Stand-in for the update program that the billing server hands out as resource "00" and that the update
' checker (TorneLix.SystemUpdate) starts as
'   UpdateProgram.exe <InstallInfo.xml> <UpdateCheckKbn> <exe path> <RESOURCE\> <Install.log>
' It applies each resource that InstallInfo.xml lists (tblInstallInfo: InstallKbn, ResourceFileName,
' MasterUpdatePath, AssetsKbn, AssetsName, InstallVersion, UpdateVersion) to the installed layout:
'   InstallKbn 1 (system installer): a zip archive (whatever its name) is unpacked over the program folder (<RESOURCE>\..\..\BIN), any
'     other file is copied into it; for the 取込送信 installer (AssetsKbn 04) the registry Version
'     (HKLM\SOFTWARE\自立支援\取込送信V2) becomes UpdateVersion;
'   InstallKbn 2 (master data): a zip is unpacked into MasterUpdatePath, any other file is copied there.
' Each applied resource is deleted from RESOURCE, one line per resource is appended to Install.log, the
' listed rows are cleared from InstallInfo.xml, and it exits with 0 (1 when a resource could not be applied).
Imports System.IO.Compression
Imports Microsoft.Win32

Module Program

    Function Main(args As String()) As Integer
        Dim installInfo As String = args(0).Replace("\", "/")
        ' An empty UpdateCheckKbn or exe path drops out of the command line: RESOURCE and the log are the last two.
        Dim resourceDir As String = args(args.Length - 2).Replace("\", "/")
        Dim logPath As String = args(args.Length - 1).Replace("\", "/")
        Dim binDir As String = Path.GetFullPath(Path.Combine(resourceDir, "..", "..", "BIN"))
        Dim ds As New DataSet
        ds.ReadXml(installInfo)
        Dim code As Integer = 0
        Using log As New StreamWriter(logPath, True)
            For Each row As DataRow In ds.Tables("tblInstallInfo").Rows
                Dim fileName As String = F(row, "ResourceFileName")
                If fileName = "" Then Continue For
                Dim source As String = Path.Combine(resourceDir, fileName)
                Dim target As String = If(F(row, "InstallKbn") = "2", F(row, "MasterUpdatePath").Replace("\", "/"), binDir)
                Dim result As String = "OK"
                Try
                    Directory.CreateDirectory(target)
                    If IsZip(source) Then
                        Using zip As ZipArchive = ZipFile.OpenRead(source)
                            For Each entry As ZipArchiveEntry In zip.Entries
                                If entry.Name = "" Then Continue For
                                Dim dest As String = Path.Combine(target, entry.FullName)
                                Directory.CreateDirectory(Path.GetDirectoryName(dest))
                                entry.ExtractToFile(dest, True)
                            Next
                        End Using
                    Else
                        File.Copy(source, Path.Combine(target, fileName), True)
                    End If
                    If F(row, "InstallKbn") = "1" AndAlso F(row, "AssetsKbn") = "04" Then
                        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\自立支援\取込送信V2")
                            k.SetValue("Version", F(row, "UpdateVersion"))
                        End Using
                    End If
                    File.Delete(source)
                Catch ex As Exception
                    result = "NG " & ex.Message
                    code = 1
                End Try
                log.WriteLine("{0:yyyy/MM/dd HH:mm:ss} {1} {2} -> {3} {4}", Now, F(row, "AssetsName"), F(row, "InstallVersion"), F(row, "UpdateVersion"), result)
            Next
        End Using
        If code = 0 Then
            ds.Tables("tblInstallInfo").Rows.Clear()
            ds.WriteXml(installInfo)
        End If
        Return code
    End Function

    Private Function IsZip(path As String) As Boolean
        Dim head(1) As Byte
        Using fs As FileStream = File.OpenRead(path)
            Return fs.Read(head, 0, 2) = 2 AndAlso head(0) = AscW("P"c) AndAlso head(1) = AscW("K"c)
        End Using
    End Function

    Private Function F(row As DataRow, column As String) As String
        If Not row.Table.Columns.Contains(column) OrElse IsDBNull(row(column)) Then Return ""
        Return CStr(row(column))
    End Function

End Module
