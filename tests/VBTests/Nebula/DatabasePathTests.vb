Imports System.IO
Imports NebulaClassLibrary
Imports BusinessSuite2

Namespace Nebula

    ''' <summary>
    ''' The database folder NebulaClass reads from the server (master's file, cut at its last "\"),
    ''' through the SQL Server stand-in.
    ''' </summary>
    Public Class DatabasePathTests

        <Fact>
        Public Sub DatabaseFolder_IsTheInstancesDataFolder()
            Global.VBTests.BusinessSuite2.Db.NewEagle()
            Dim clsNebula As New NebulaClass With {.IsWinForm = False}
            Dim dirData As String = clsNebula.取資料庫路徑(Global.VBTests.BusinessSuite2.Db.ServerName, "sa", mdiBusinessSuite2.SA_PASSWORD)
            ' The folder Database Management keeps the .mdf files in (Program Files is "" under Mono),
            ' holding the file of the database the tests made.
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Microsoft SQL Server\MSSQL10_50.NEBULA08\MSSQL\Data\", dirData)
            Assert.True(File.Exists(dirData & Global.VBTests.BusinessSuite2.Db.DATABASE & ".mdf"))
        End Sub

        <Fact>
        Public Sub CopyOntoItself_KeepsTheDatabaseFile()
            ' Attach copies the picked .mdf into the data folder; the file picked may be the one there.
            WithTempFile(".mdf", "data", Sub(clsNebula, pathFile)
                                             clsNebula.檢抄和取代文件(pathFile, pathFile, False)
                                             Assert.Equal("data", File.ReadAllText(pathFile))
                                         End Sub)
        End Sub

        <Fact>
        Public Sub CopyFromAMissingFile_KeepsTheTarget()
            ' Attach copies the picked .mdf over the one in the data folder; a source not there leaves it.
            WithTempFile(".mdf", "data", Sub(clsNebula, pathFile)
                                             clsNebula.檢抄和取代文件(pathFile & ".missing", pathFile, False)
                                             Assert.False(clsNebula.pbSuccess)
                                             Assert.Equal("data", File.ReadAllText(pathFile))
                                         End Sub)
        End Sub

        <Fact>
        Public Sub TextFileWithARepeatedKey_IsLeftFree()
            ' The start reads Module.ini as key|value lines; a key given twice fails the read.
            WithTempFile(".ini", "Stock|1" & vbLf & "Stock|0", Sub(clsNebula, pathFile)
                                                                   Assert.Throws(Of ArgumentException)(Function() clsNebula.開文件檔至散列表(pathFile, False))
                                                                   Call New FileStream(pathFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
                                                               End Sub)
        End Sub

        ''' <summary>Runs a case on a temp file holding the given text, through a NebulaClass without forms, then deletes the file.</summary>
        Private Shared Sub WithTempFile(sExtension As String, sText As String, testCase As Action(Of NebulaClass, String))
            Dim pathFile As String = Path.Combine(Path.GetTempPath, "nebtest_" & Guid.NewGuid.ToString("N") & sExtension)
            File.WriteAllText(pathFile, sText)
            Try
                testCase(New NebulaClass With {.IsWinForm = False}, pathFile)
            Finally
                File.Delete(pathFile)
            End Try
        End Sub
    End Class
End Namespace
