Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports BusinessSuite2

Namespace BusinessSuite2

    ''' <summary>
    ''' Installs the shipped schema (001_BusinessSuite2/src/Database/*.sql, batch by batch as the Database
    ''' Setup runs them, through EagleClass.執行SQL碼) into a database of its own on the SQL Server
    ''' stand-in (stubs/SqlServer, &lt;computer&gt;\NEBULA08 as sa;
    ''' EAGLE2_CONNECTION overrides the server), and hands out EagleClass objects
    ''' connected to it as the forms connect theirs. Names carry a run stamp, so no "exists" check
    ''' meets a row of an earlier run.
    ''' </summary>
    Friend Module Db
        Friend Const DATABASE As String = "Eagle2VB"
        Private bInstalled As Boolean
        Private iSerial As Integer
        Private ReadOnly sRun As String = (DateTime.UtcNow.Ticks \ TimeSpan.TicksPerSecond Mod 1000000).ToString("x5")

        ''' <summary>The program's own server name, or the one EAGLE2_CONNECTION names (as in the C# tests).</summary>
        Friend ReadOnly Property ServerName As String
            Get
                Dim sConnection As String = Environment.GetEnvironmentVariable("EAGLE2_CONNECTION")
                If sConnection Is Nothing Then Return Environment.MachineName & "\NEBULA08"
                Return New SqlConnectionStringBuilder(sConnection).DataSource
            End Get
        End Property

        Friend Function NewEagle() As EagleClass
            If Not bInstalled Then Install() : bInstalled = True
            Return Connect(DATABASE)
        End Function

        Private Function Connect(sDatabase As String) As EagleClass
            Dim clsEagle As New EagleClass
            With clsEagle
                .ServerName = ServerName
                .Database = sDatabase
                .UserID = "sa"
                .Password = mdiBusinessSuite2.SA_PASSWORD
            End With
            Return clsEagle
        End Function

        Private Sub Install()
            Using cnMaster As New SqlConnection("Server=" & ServerName & "; DataBase=master; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; Pooling=false")
                cnMaster.Open()
                Dim cmMaster As New SqlCommand("SELECT name FROM sysdatabases WHERE name = '" & DATABASE & "'", cnMaster)
                If cmMaster.ExecuteScalar() IsNot Nothing Then
                    cmMaster.CommandText = "DROP DATABASE " & DATABASE
                    cmMaster.ExecuteNonQuery()
                End If
                cmMaster.CommandText = "CREATE DATABASE " & DATABASE
                cmMaster.ExecuteNonQuery()
            End Using
            Dim dirRoot As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not File.Exists(Path.Combine(dirRoot.FullName, "BusinessSuite2.sln")) : dirRoot = dirRoot.Parent : End While
            Dim aFile() As String = Directory.GetFiles(Path.Combine(dirRoot.FullName, "001_BusinessSuite2", "src", "Database"), "*.sql")
            Array.Sort(aFile, StringComparer.Ordinal)
            Dim clsEagle As EagleClass = Connect(DATABASE)
            For Each pathScript As String In aFile
                For Each sBatch As String In Regex.Split(File.ReadAllText(pathScript), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If sBatch.ToUpper.Contains("CREATE DATABASE") Then Continue For
                    If Not sBatch.Split(CChar(vbLf)).Any(Function(l) l.Trim <> "" AndAlso Not l.Trim.StartsWith("--")) Then Continue For
                    Try
                        clsEagle.執行SQL碼(sBatch)
                    Catch ex As SqlException When ex.Message.Contains("already exists")
                    End Try
                Next
            Next
        End Sub

        ''' <summary>A short text no earlier run has used, e.g. "S3f2a1-4".</summary>
        Friend Function Unique(sPrefix As String) As String
            iSerial += 1
            Return sPrefix & sRun & "-" & iSerial
        End Function
    End Module
End Namespace
