Imports System.Data.Odbc
Imports System.IO
Imports dblib.dbbase
Imports Xunit

''' <summary>
''' xUnit makes a new instance for every test, so each test gets its own temporary directory. That
''' directory becomes the library's shared cur_path, with prog_name "dblibtest", so the library log
''' lands there as dblibtest.log for Log to read back. Dispose then removes everything the test
''' made.
''' </summary>
Public Class OdbcHelperTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' One connection serves a whole test; the helpers under test open it, and Dispose closes it if
    ''' a test leaves it open.
    ''' </summary>
    Private ReadOnly dbcn As New OdbcConnection()

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' These are shared globals. xUnit runs the tests of one class one after another, so each
        ' test sees the values set in its own constructor.
        gplib.gpbase.cur_path = dir
        gplib.gpbase.prog_name = "dblibtest"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        dbcn.Close()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Reads the whole log; File.ReadAllText throws when nothing has been logged, so it is only
    ''' called after a failure that should have been logged.
    ''' </summary>
    Private Function Log() As String
        Return File.ReadAllText(Path.Combine(dir, "dblibtest.log"))
    End Function

    <Fact>
    Public Sub DBopen_gives_False_and_logs_the_drivers_message_when_the_driver_is_missing()
        ' Prepare sets the ODBC environment that NewSampleDatabase would otherwise set, and it has
        ' to run before the first connection in the process.
        Standin.Prepare()
        Dim errmsg As String = ""
        ' errmsg comes back filled, so DBopen sets it through its fourth argument when the
        ' connection fails.
        Assert.False(DBopen(dbcn, "Driver={nosuch};UID=;PWD=;", True, errmsg))
        Assert.NotEqual("", errmsg)
        Assert.Contains(";ERR:" & errmsg, Log())
    End Sub

    <Fact>
    Public Sub The_schema_helpers_list_tables_with_counts_indexes_and_columns_with_their_NET_type()
        Assert.True(DBopen(dbcn, NewSampleDatabase(dir)))

        Dim tables As New List(Of DB_table)
        Set_tablelist(dbcn, tables)
        ' Tables come in the sample's order with T_NO counted from 1, and row counts come back as
        ' Decimal: PRODUCT has 3 rows and ORDERS 2.
        Assert.Equal({"PRODUCT", "ORDERS"}, tables.Select(Function(t) t.T_TABLE_NAME))
        Assert.Equal({1, 2}, tables.Select(Function(t) t.T_NO))
        Assert.Equal({3D, 2D}, tables.Select(Function(t) t.T_linecounts))

        Dim indexes As New List(Of DB_index)
        Set_indexlist(dbcn, "PRODUCT", indexes)
        ' There is one entry per indexed column. I_NON_UNIQUE 0 marks ID as unique and 1 marks
        ' NAME as not; the dbtool generator treats entries with 0 as key columns.
        Assert.Equal({"ID", "NAME"}, indexes.Select(Function(i) i.I_COLUMN_NAME))
        Assert.Equal({0S, 1S}, indexes.Select(Function(i) i.I_NON_UNIQUE))

        Dim columns As New List(Of DB_column)
        Set_columnlist(dbcn, "PRODUCT", columns)
        ' Columns keep table order and C_NO counts from 1, so the seventh column, IMAGE, has C_NO
        ' 7. CREATED keeps its native name DATETIME while C_FRAMEWORK_TYPE holds the .NET type.
        Assert.Equal({"ID", "NAME", "PRICE", "CREATED", "FLAG", "NOTE", "IMAGE"}, columns.Select(Function(c) c.C_COLUMN_NAME))
        Assert.Equal("DATETIME", columns(3).C_TYPE_NAME)
        Assert.Equal({"System.Int32", "System.DateTime", "System.Boolean"}, {columns(0).C_FRAMEWORK_TYPE, columns(3).C_FRAMEWORK_TYPE, columns(4).C_FRAMEWORK_TYPE})
        Assert.Equal(7, columns(6).C_NO)
        ' The name A_B is a pattern that AXB matches too, whose columns come first. They stay out,
        ' and the column takes the type of its own field.
        DBexcute(dbcn, "CREATE TABLE AXB (Y INTEGER, Z INTEGER)")
        DBexcute(dbcn, "CREATE TABLE A_B (X DATETIME)")
        Set_columnlist(dbcn, "A_B", columns)
        Assert.Equal({"X System.DateTime"}, columns.Select(Function(c) c.C_COLUMN_NAME & " " & c.C_FRAMEWORK_TYPE))

        ' A table that isn't there counts 0 rows and has no type.
        Assert.Equal(0D, Get_table_line_counts(dbcn, "NOSUCH"))
        Assert.Equal("", get_Framwork_Type(dbcn, "NOSUCH", 0))
    End Sub

    <Fact>
    Public Sub DBread_DBoneread_and_DBexcute_run_SQL_and_log_what_fails()
        Assert.True(DBopen(dbcn, NewSampleDatabase(dir)))

        ' DBexcute gives True only when the statement changed a row, as the next UPDATE shows.
        Assert.True(DBexcute(dbcn, "UPDATE [PRODUCT] SET [PRICE] = 99 WHERE [ID] = 2"))
        ' An UPDATE that matches no row changes nothing and gives False.
        Assert.False(DBexcute(dbcn, "UPDATE [PRODUCT] SET [PRICE] = 99 WHERE [ID] = 9"))

        ' Each reader is closed before the next command runs on the same connection.
        Dim reader As OdbcDataReader = DBread(dbcn, "SELECT [ID], [PRICE] FROM [PRODUCT] WHERE [PRICE] = 99")
        Assert.True(reader.Read())
        Assert.Equal(2, reader.GetInt32(0))
        Assert.False(reader.Read())
        reader.Close()

        reader = DBoneread(dbcn, "SELECT COUNT(*) FROM [ORDERS]")
        Assert.True(reader.Read())
        Assert.Equal(2, reader.GetInt32(0))
        reader.Close()

        ' Failing SQL gives Nothing from both readers and False from DBexcute, and each writes one
        ' log line ending with its SQL; the DELETE's line also ends with its result 0.
        Assert.Null(DBread(dbcn, "SELECT [NOSUCH] FROM [PRODUCT]"))
        Assert.Null(DBoneread(dbcn, "SELECT * FROM [NOSUCH]"))
        Assert.False(DBexcute(dbcn, "DELETE FROM [NOSUCH]"))
        Dim lines As String() = Log().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Three lines means only these three failures were logged; the UPDATE that matched no row
        ' gave False without a log line. TrimEnd drops a trailing carriage return before the
        ' EndsWith checks.
        Assert.Equal(3, lines.Length)
        Assert.EndsWith(";SQL=SELECT [NOSUCH] FROM [PRODUCT]", lines(0).TrimEnd())
        Assert.EndsWith(";SQL=DELETE FROM [NOSUCH];結果：0", lines(2).TrimEnd())
    End Sub

    <Fact>
    Public Sub Db_outtext_writes_a_header_line_and_one_line_per_row()
        Assert.True(DBopen(dbcn, NewSampleDatabase(dir)))
        Dim file As String = Path.Combine(dir, "out.txt")

        ' A header of column names comes first, then one line per row. A null NOTE gives an empty
        ' last field, Booleans print as True and False, and an apostrophe alone causes no quoting.
        ' Inner quotes are doubled, so 赤い "ふじ" becomes "赤い ""ふじ""".
        Assert.True(db_outtext(dbcn, "SELECT [ID], [NAME], [FLAG], [NOTE] FROM [PRODUCT] ORDER BY [ID]", file))
        ' A value with a comma or a quote is quoted.
        Assert.Equal({"ID,NAME,FLAG,NOTE", "1,りんご,True,""赤い """"ふじ""""""", "2,""みかん, 温州"",False,", "3,O'Brien の紅茶,True,it's"}, IO.File.ReadAllLines(file))

        ' A failed query gives False and leaves no output file behind.
        Assert.False(db_outtext(dbcn, "SELECT * FROM [NOSUCH]", Path.Combine(dir, "none.txt")))
        Assert.False(IO.File.Exists(Path.Combine(dir, "none.txt")))
    End Sub

End Class
