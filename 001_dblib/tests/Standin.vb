Imports System.Data.Odbc
Imports System.IO

''' <summary>
''' Points this test process at the ODBC stand-ins of stubs/odbc, as the README's start command
''' does for the program, and makes SQLite databases through them.
''' </summary>
Public Module Standin

    Private ready As Boolean

    Public Function RepoRoot() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(dir, "stubs", "odbc", "odbcinst.ini"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Return dir
    End Function

    ''' <summary>unixODBC reads these once, so this runs before the first connection.</summary>
    Public Sub Prepare()
        If ready Then Return
        Dim odbc As String = Path.Combine(RepoRoot(), "stubs", "odbc")
        Environment.SetEnvironmentVariable("ODBCSYSINI", odbc)
        Environment.SetEnvironmentVariable("LD_LIBRARY_PATH", Path.Combine(odbc, "bin"))
        OdbcStandin.MetaDataResolver.Register()
        ready = True
    End Sub

    ''' <summary>
    ''' The Access connection string of a new database file made from sample.sql and then the given
    ''' statements.
    ''' </summary>
    Public Function NewSampleDatabase(dir As String, ParamArray statements() As String) As String
        Prepare()
        Dim file As String = Path.Combine(dir, "sample.db")
        Dim connectstr As String = "Driver={Microsoft Access Driver (*.mdb, *.accdb)};DBQ=" & file & ";UID=;PWD=;"
        Dim sql As String = IO.File.ReadAllText(Path.Combine(RepoRoot(), "stubs", "odbc", "sample.sql"))
        Using dbcn As New OdbcConnection(connectstr)
            dbcn.Open()
            For Each statement As String In sql.Split({";" & vbLf}, StringSplitOptions.RemoveEmptyEntries).Concat(statements)
                If statement.Trim() <> "" Then
                    Using cmd As OdbcCommand = dbcn.CreateCommand()
                        cmd.CommandText = statement
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            Next
        End Using
        Return connectstr
    End Function

End Module
