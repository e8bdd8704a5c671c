Imports System.Data.Odbc
Imports gplib.gpbase
Imports dblib.dbbase

''' <summary>
''' All screen state lives in these module-level globals, which the form and the procedures below
''' share. Main loads the settings and DB_connect lists the tables. Once m_tablename is set,
''' set_table_def reads that table's indexes and columns and builds the generated class source and
''' SQL snippets. csvtextoutput, csvtextinput and tabledatadelete then work on the same table with
''' the options in m_data. Each procedure that talks to the database opens m_dbcn itself and closes
''' it when done.
''' </summary>
Module Modデータ構造参照

    ''' <summary>
    ''' The form instance is created when the module is first used, and it is the one
    ''' Application.Run shows.
    ''' </summary>
    Public mainform As New Frmデータ構造参照
    Public m_status As Scrn_status
    Public m_DB As Scrn_DB
    Public m_tablename As String
    ''' <summary>
    ''' m_structurestr holds generated VB source for a class over the chosen table. The four m_SQL
    ''' strings hold generated VB lines that build CREATE, INSERT, UPDATE and SELECT text in a
    ''' variable named sql; this module only builds them and runs none of them.
    ''' </summary>
    Public m_structurestr As String
    Public m_SQLCREATE As String
    Public m_SQLINSERT As String
    Public m_SQLUPDATE As String
    Public m_SQLSELECT As String

    ''' <summary>
    ''' These are filled by Set_tablelist, Set_indexlist and Set_columnlist. m_column's order sets
    ''' the order of fields and columns in everything generated, and get_column searches it by name.
    ''' </summary>
    Public m_table As New List(Of DB_table)
    Public m_index As New List(Of DB_index)
    Public m_column As New List(Of DB_column)
    Public m_dbcn As New OdbcConnection()
    ''' <summary>
    ''' DB_connect passes this to DBopen, which fills it with the error message when the connection
    ''' fails, as the dblib tests show.
    ''' </summary>
    Public m_mainmsg As String

    ''' <summary>
    ''' Options for the data operations; Init_table resets them for each new table.
    ''' </summary>
    Public m_data As Scrn_data

    ''' <summary>
    ''' start_program runs first. Init_data then loads defaults and the saved configuration before
    ''' Application.Run, which returns only when the form closes.
    ''' </summary>
    Public Sub Main()
        Call start_program()

        Call Init_data() '初期処理

        Call Application.Run(mainform)

    End Sub

    ''' <summary>
    ''' The order matters. Init_database sets Access defaults and a connection string. read_config
    ''' then overwrites m_DB from the saved file when there is one, connectstr included. Init_table
    ''' finally clears the per-table state.
    ''' </summary>
    Public Sub Init_data()


        gr_message = ""
        Call Init_database()

        Call read_config()

        Call Init_table()

    End Sub

    ''' <summary>
    ''' With database "A" and an empty DBsource, Set_connectstr finds neither ".mdb" nor ".accdb",
    ''' picks the "(*.mdb, *.accdb)" driver and gives "Driver={Microsoft Access Driver (*.mdb,
    ''' *.accdb)};DBQ=;UID=;PWD=;". The table list is emptied too, so no table from an earlier
    ''' database stays listed.
    ''' </summary>
    Public Sub Init_database()

        Call m_status.Init()

        Call m_DB.Init()
        m_DB.database = "A"
        Call m_DB.Set_connectstr()

        Call m_table.Clear()

    End Sub

    ''' <summary>
    ''' Resets everything tied to one table; Filepath starts as cur_path until another path is set.
    ''' </summary>
    Public Sub Init_table()
        m_tablename = ""
        Call m_index.Clear()
        Call m_column.Clear()

        m_structurestr = ""
        m_SQLCREATE = ""
        m_SQLINSERT = ""
        m_SQLUPDATE = ""
        m_SQLSELECT = ""

        Call m_data.Init()
        m_data.Filepath = cur_path
    End Sub

    ''' <summary>
    ''' Linear search for the first column with exactly this name. When nothing matches, the result
    ''' is a freshly initialised DB_column. Callers such as csvtextinput detect a missing column by
    ''' comparing its C_COLUMN_NAME with the name they asked for.
    ''' </summary>
    Public Function get_column(ByVal column_name As String) As DB_column
        Dim ret As New DB_column
        Dim cnt As Integer

        Call ret.Init()
        If m_column.Count > 0 Then
            For cnt = 0 To m_column.Count - 1
                If m_column(cnt).C_COLUMN_NAME = column_name Then
                    ret = m_column(cnt)
                    Exit For
                End If
            Next

        End If

        Return ret
    End Function

    ''' <summary>
    ''' Table list and per-table state are cleared first, so a failed attempt leaves both empty and
    ''' m_mainmsg holding DBopen's message. The connection is closed on both paths; only the table
    ''' list it produced survives.
    ''' </summary>
    Public Function DB_connect() As Boolean
        Dim ret As Boolean

        Call m_table.Clear()
        m_mainmsg = ""

        Call Init_table()

        If DBopen(m_dbcn, m_DB.connectstr, False, m_mainmsg) = True Then

            Call Set_tablelist(m_dbcn, m_table)


            ' Settings are saved only after a successful connect and table listing, so a failing
            ' setup never replaces the saved one.
            Call write_config()

            ret = True
        Else
            ret = False
        End If

        Call m_dbcn.Close()

        Return ret
    End Function

    Private Sub read_config()
        Dim fname As String
        Dim file_encode As System.Text.Encoding
        Dim parser As Microsoft.VisualBasic.FileIO.TextFieldParser
        Dim field() As String
        Dim linecnt As Integer

        fname = cur_path & "\" & prog_name & ".cnfg"

        If System.IO.File.Exists(fname) = True Then
            file_encode = get_textfile_encoding(fname)
            parser = New Microsoft.VisualBasic.FileIO.TextFieldParser(fname, file_encode)

            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(",")

            linecnt = -1

            While parser.EndOfData = False
                linecnt = linecnt + 1
                field = parser.ReadFields()

                ' At least nine fields are needed here; field(8) is read without a count check.
                If linecnt = 1 Then
                    m_DB.database = field(0)
                    m_DB.odbc_driver = field(1)
                    m_DB.DBsource = field(2)
                    m_DB.server_name = field(3)
                    m_DB.database_name = field(4)
                    m_DB.userID = field(5)
                    m_DB.password = field(6)
                    ' chb_edit changes only on the exact text "True" or "False"; any other text
                    ' keeps the current value.
                    If field(7) = "False" Then
                        m_DB.chb_edit = False
                    ElseIf field(7) = "True" Then
                        m_DB.chb_edit = True
                    End If
                    m_DB.connectstr = field(8)
                End If

            End While

            parser.Close()

        End If

    End Sub

    ''' <summary>
    ''' Overwrites the file with a header line and one value line, in the field order read_config
    ''' expects.
    ''' </summary>
    Private Sub write_config()
        Dim file_encode As System.Text.Encoding
        Dim str_o As String
        Dim fname As String

        file_encode = System.Text.Encoding.Default
        fname = cur_path & "\" & prog_name & ".cnfg"

        Dim sWriter As New System.IO.StreamWriter(fname, False, file_encode)

        str_o = ""
        str_o = str_o & "database,odbc_driver,DBsource,server_name,database_name,userID,password,chb_edit,connectstr"
        sWriter.WriteLine(str_o)


        str_o = ""
        str_o = str_o & m_DB.database
        str_o = str_o & ","
        ' The driver, the source and the connection string are quoted because they can hold
        ' commas: "Microsoft Access Driver (*.mdb, *.accdb)" has one, and a quoted field reads
        ' back as a single value. The other fields are written as they are.
        str_o = str_o & Chr(34) & m_DB.odbc_driver & Chr(34)
        str_o = str_o & ","
        str_o = str_o & Chr(34) & m_DB.DBsource & Chr(34)
        str_o = str_o & ","
        str_o = str_o & m_DB.server_name
        str_o = str_o & ","
        str_o = str_o & m_DB.database_name
        str_o = str_o & ","
        str_o = str_o & m_DB.userID
        str_o = str_o & ","
        str_o = str_o & m_DB.password
        str_o = str_o & ","
        str_o = str_o & m_DB.chb_edit.ToString
        str_o = str_o & ","
        str_o = str_o & Chr(34) & m_DB.connectstr & Chr(34)

        sWriter.WriteLine(str_o)

        sWriter.Close()

    End Sub

    ''' <summary>
    ''' Needs m_tablename and the connection settings. The index and column lists must be loaded
    ''' before the builders run, since each builder walks m_column and m_index and looks columns up
    ''' with get_column. On a failed connect nothing is rebuilt, and the previous lists and texts
    ''' stay as they were.
    ''' </summary>
    Public Sub set_table_def()

        If DBopen(m_dbcn, m_DB.connectstr, False, "") = True Then

            Call Set_indexlist(m_dbcn, m_tablename, m_index)

            Call Set_columnlist(m_dbcn, m_tablename, m_column)


            Call Set_table_class()

            Call Set_SQLCREATE()
            Call Set_SQLINSERT()
            Call Set_SQLUPDATE()
            Call Set_SQLSELECT()

        End If

        Call m_dbcn.Close()

    End Sub

    ''' <summary>
    ''' Builds VB source for a class C_&lt;table&gt;. It holds a structure named after the table
    ''' with one field per column and an Init that sets each field to its type's 初期値, a
    ''' &lt;table&gt;_PK structure of key columns, and the shared data-access methods appended
    ''' below. For a System.Int32 column ID the structure gets "dim ID As Integer", since
    ''' get_data_type gives Integer for that type.
    ''' </summary>
    Private Sub Set_table_class()
        Dim str_o As String
        Dim column As DB_column
        Dim cnt As Integer
        Dim type As d_type
        Dim str_initialize As String


        ' ｸﾗｽ定義
        str_o = "Public Class C_" & m_tablename
        str_o = str_o & vbNewLine
        If m_column.Count > 0 Then
            '項目定義

            str_initialize = ""
            str_o &= Space(4) & "Public Structure " & m_tablename
            str_initialize &= vbNewLine
            str_initialize &= Space(8) & "Public Sub Init"
            For cnt = 0 To m_column.Count - 1

                column = m_column(cnt)
                type = get_data_type(column.C_FRAMEWORK_TYPE)
                ' Columns whose framework type has no VB name, such as System.TimeSpan, are left
                ' out of the structure and of Init.
                If type.型 <> "" Then
                    str_o = str_o & vbNewLine
                    str_o = str_o & Space(8) & "dim " & column.C_COLUMN_NAME & " As " & type.型

                    str_initialize = str_initialize & vbNewLine
                    str_initialize = str_initialize & Space(12) & column.C_COLUMN_NAME & " = "
                    ' 初期値 is already written as source, so a string's is "".
                    str_initialize = str_initialize & type.初期値

                End If

            Next
            str_initialize = str_initialize & vbNewLine
            str_initialize = str_initialize & Space(8) & "End Sub"
            str_o = str_o & str_initialize

            str_o = str_o & vbNewLine
            str_o = str_o & Space(4) & "End Structure"
            str_o = str_o & vbNewLine

        End If

        ' Key columns are the columns of every index entry with I_NON_UNIQUE = 0, taken in m_index
        ' order; a table with several unique indexes puts all their columns into one _PK
        ' structure.
        If m_index.Count > 0 Then
            'キー項目定義
            '項目定義

            Dim index As DB_index
            Dim cnt_pk As Integer

            cnt_pk = 0
            str_initialize = ""
            For cnt = 0 To m_index.Count - 1
                index = m_index(cnt)
                If index.I_NON_UNIQUE = 0 Then
                    ' The structure and Init headers are written only with the first key column,
                    ' so with no unique entry no _PK structure is produced.
                    If cnt_pk = 0 Then
                        str_o = str_o & vbNewLine
                        str_o = str_o & Space(4) & "Public Structure " & m_tablename & "_PK"

                        str_initialize = str_initialize & vbNewLine
                        str_initialize = str_initialize & Space(8) & "Public Sub Init"

                    End If

                    ' The key field's type comes from the matching column in m_column, found by
                    ' name.
                    Dim col As DB_column = get_column(index.I_COLUMN_NAME)
                    Dim type_d As d_type = get_data_type(col.C_FRAMEWORK_TYPE)
                    str_o = str_o & vbNewLine
                    str_o = str_o & Space(8) & "dim " & index.I_COLUMN_NAME & " As " & type_d.型

                    str_initialize = str_initialize & vbNewLine
                    str_initialize = str_initialize & Space(12) & index.I_COLUMN_NAME & " = "
                    ' 初期値 is already written as source, so a string's is "".
                    str_initialize = str_initialize & type_d.初期値
                    cnt_pk = cnt_pk + 1

                End If
            Next

            ' The _PK Init and structure are closed only when at least one key column was written.
            If cnt_pk > 0 Then
                str_initialize = str_initialize & vbNewLine
                str_initialize = str_initialize & Space(8) & "End Sub"
                str_o = str_o & str_initialize
                str_o = str_o & vbNewLine
                str_o = str_o & Space(4) & "End Structure"
                str_o = str_o & vbNewLine
            End If

        End If

        ' The shared methods follow the structures in this order; the generated read methods call
        ' the generated set_reader2oneline and set_reader2primarykey.
        str_o = str_o & set_VB_read_oneline()
        str_o = str_o & set_VB_read_list()

        str_o = str_o & set_VB_reader2oneline()
        str_o = str_o & set_VB_readert2primarykey()

        str_o = str_o & set_VB_dbadd_oneline()
        str_o = str_o & set_VB_dbupdate_oneline()
        str_o = str_o & set_VB_dbdelete_oneline()

        str_o = str_o & "End Class"
        str_o = str_o & vbNewLine

        m_structurestr = str_o

    End Sub
    ''' <summary>
    ''' Generates read_oneline. It opens a connection with the connection string as it stands now,
    ''' embedded as a literal with its UID and PWD. It runs SELECT TOP 1 over the table with
    ''' where_sql appended after a space, then fills both structures from the first row. For PRODUCT
    ''' and where_sql "WHERE ID = 2" it runs "SELECT TOP 1 * FROM PRODUCT WHERE ID = 2". It returns
    ''' True only when a row was read.
    ''' </summary>
    Private Function set_VB_read_oneline() As String
        Dim ret As String

        ret = vbNewLine
        ret = ret & Space(4) & "Public Shared function read_oneline(ByVal where_sql as string, ByRef oneline As " & m_tablename & ", ByRef primary_key As " & m_tablename & "_PK) As Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim ret as Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim dbcn As New OdbcConnection"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim connectstring As String"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim reader As OdbcDataReader"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim sql as String"
        ret = ret & vbNewLine

        ret = ret & vbNewLine
        ret = ret & Space(8) & "ret = False"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "connectstring = " & Chr(34) & m_DB.connectstr & Chr(34)
        ret = ret & vbNewLine
        ret = ret & Space(8) & "If DBbase.DBopen(dbcn, connectstring) = true Then"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "sql = " & Chr(34) & "SELECT TOP 1 * FROM " & m_tablename & " " & Chr(34) & " & where_sql"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "reader = DBbase.DBoneread(dbcn, sql)"
        ret = ret & vbNewLine
        ' The generated code checks for Nothing first, since DBoneread gives Nothing on failing
        ' SQL.
        ret = ret & Space(12) & "If (reader is Nothing) = False AndAlso reader.Read Then"
        ret = ret & vbNewLine
        ret = ret & Space(16) & "call set_reader2oneline(reader, oneline)"
        ret = ret & vbNewLine
        ret = ret & Space(16) & "call set_reader2primarykey(reader, primary_key)"
        ret = ret & vbNewLine
        ret = ret & Space(16) & "ret = True"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "End If"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "call dbcn.Close"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "End If"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Return ret"
        ret = ret & vbNewLine

        ret = ret & Space(4) & "End Function"
        ret = ret & vbNewLine

        Return ret
    End Function
    ''' <summary>
    ''' Generates read_list, which adds one data entry and one key entry per row, so datalist(i) and
    ''' pklist(i) describe the same row. Each structure is re-initialised before it is filled. It
    ''' returns True whenever the query ran, even with no rows, and False when connecting or
    ''' querying failed.
    ''' </summary>
    Private Function set_VB_read_list() As String
        Dim ret As String

        ret = vbNewLine
        ret = ret & Space(4) & "Public Shared function read_list(ByVal where_sql as string, ByRef datalist As Generic.List(Of " & m_tablename & "), ByRef pklist As Generic.List(Of " & m_tablename & "_PK)) As Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim ret as Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim dbcn As New OdbcConnection"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim connectstring As String"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim reader As OdbcDataReader"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim sql as String"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim oneline as " & m_tablename
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim primary_key as " & m_tablename & "_PK"
        ret = ret & vbNewLine

        ret = ret & vbNewLine
        ret = ret & Space(8) & "ret = False"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "connectstring = " & Chr(34) & m_DB.connectstr & Chr(34)
        ret = ret & vbNewLine
        ret = ret & Space(8) & "If DBbase.DBopen(dbcn, connectstring) = true Then"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "sql = " & Chr(34) & "SELECT * FROM " & m_tablename & " " & Chr(34) & " & where_sql"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "reader = DBbase.DBread(dbcn, sql)"
        ret = ret & vbNewLine
        ' Both lists are cleared before the reader is checked, so a failed query leaves them
        ' empty.
        ret = ret & Space(12) & "datalist.Clear"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "pklist.Clear"

        ret = ret & vbNewLine
        ret = ret & Space(12) & "If (reader is Nothing) = False then"
        ret = ret & vbNewLine
        ret = ret & Space(16) & "Do While reader.Read"
        ret = ret & vbNewLine
        ret = ret & Space(20) & "oneline.Init"
        ret = ret & vbNewLine
        ret = ret & Space(20) & "call set_reader2oneline(reader, oneline)"
        ret = ret & vbNewLine
        ret = ret & Space(20) & "datalist.add(oneline)"
        ret = ret & vbNewLine
        ret = ret & Space(20) & "primary_key.Init"
        ret = ret & vbNewLine
        ret = ret & Space(20) & "call set_reader2primarykey(reader, primary_key)"
        ret = ret & vbNewLine
        ret = ret & Space(20) & "pklist.add(primary_key)"

        ret = ret & vbNewLine
        ret = ret & Space(16) & "Loop"
        ret = ret & vbNewLine
        ret = ret & Space(16) & "ret = True"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "End If"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "call dbcn.Close"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "End If"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Return ret"
        ret = ret & vbNewLine

        ret = ret & Space(4) & "End Function"
        ret = ret & vbNewLine

        Return ret
    End Function
    ''' <summary>
    ''' Generates set_reader2oneline with one assignment per column, read from the reader by column
    ''' name and converted by class. Numbers go through CDec, Booleans CBool, dates CDate and
    ''' strings CStr; binary and unknown types are assigned raw. For a String column NAME the line
    ''' is oneline.NAME = Cstr(reader("NAME")).
    ''' </summary>
    Private Function set_VB_reader2oneline() As String
        Dim ret As String
        Dim cnt As Integer
        Dim col As DB_column
        Dim type As d_type

        ret = vbNewLine
        ret = ret & Space(4) & "Public Shared Sub set_reader2oneline(ByVal reader as OdbcDataReader, ByRef oneline As " & m_tablename & ")"
        ret = ret & vbNewLine

        If m_column.Count > 0 Then
            For cnt = 0 To m_column.Count - 1
                col = m_column(cnt)
                type = get_data_type(col.C_FRAMEWORK_TYPE)
                ret = ret & Space(8) & "oneline." & col.C_COLUMN_NAME
                ret = ret & " = "
                If type.type_class = w_class.num Then
                    ret = ret & "Cdec(reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & "))"
                ElseIf type.type_class = w_class.bool Then
                    ret = ret & "Cbool(reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & "))"
                ElseIf type.type_class = w_class.dt Then
                    ret = ret & "Cdate(reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & "))"
                ElseIf type.type_class = w_class.str Then
                    ret = ret & "Cstr(reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & "))"
                ElseIf type.type_class = w_class.bin Then
                    ret = ret & "reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & ")"
                Else
                    ret = ret & "reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & ")"
                End If

                ret = ret & vbNewLine

            Next
        End If

        ret = ret & Space(4) & "End Sub"
        ret = ret & vbNewLine

        Return ret
    End Function
    ''' <summary>
    ''' Generates set_reader2primarykey with the same conversions, one line per key column. The
    ''' result is empty when m_index has no entries, and the Sub header is written only with the
    ''' first key column.
    ''' </summary>
    Private Function set_VB_readert2primarykey() As String
        Dim ret As String
        Dim cnt As Integer


        ret = ""

        If m_index.Count > 0 Then
            Dim index As DB_index

            Dim cnt_pk As Integer

            cnt_pk = 0
            For cnt = 0 To m_index.Count - 1
                index = m_index(cnt)
                If index.I_NON_UNIQUE = 0 Then
                    If cnt_pk = 0 Then
                        ret = ret & vbNewLine
                        ret = ret & Space(4) & "Public Shared Sub set_reader2primarykey(ByVal reader as OdbcDataReader, ByRef primary_key As " & m_tablename & "_PK)"
                    End If

                    Dim col As DB_column = get_column(index.I_COLUMN_NAME)
                    Dim type_d As d_type = get_data_type(col.C_FRAMEWORK_TYPE)

                    ret = ret & vbNewLine
                    ret = ret & Space(8) & "primary_key." & index.I_COLUMN_NAME
                    ret = ret & " = "
                    If type_d.type_class = w_class.num Then
                        ret = ret & "Cdec(reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & "))"
                    ElseIf type_d.type_class = w_class.bool Then
                        ret = ret & "Cbool(reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & "))"
                    ElseIf type_d.type_class = w_class.dt Then
                        ret = ret & "Cdate(reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & "))"
                    ElseIf type_d.type_class = w_class.str Then
                        ret = ret & "Cstr(reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & "))"
                    ElseIf type_d.type_class = w_class.bin Then
                        ret = ret & "reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & ")"
                    Else
                        ret = ret & "reader(" & Chr(34) & col.C_COLUMN_NAME & Chr(34) & ")"
                    End If

                    cnt_pk = cnt_pk + 1

                End If
            Next
            ret = ret & vbNewLine
            ret = ret & Space(4) & "End Sub"
            ret = ret & vbNewLine

        End If

        Return ret

    End Function

    ''' <summary>
    ''' Generates dbadd_oneline. It opens with the embedded connection string, lets the lines from
    ''' set_VB_insertsql build sql, and returns DBexcute's result, or False when the connection
    ''' fails.
    ''' </summary>
    Private Function set_VB_dbadd_oneline() As String
        Dim ret As String

        ret = vbNewLine
        ret = ret & Space(4) & "Public Shared function dbadd_oneline(ByRef oneline As " & m_tablename & ") As Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim ret as Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim dbcn As New OdbcConnection"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim connectstring As String"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim sql as String"
        ret = ret & vbNewLine

        ret = ret & vbNewLine
        ret = ret & Space(8) & "ret = False"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "connectstring = " & Chr(34) & m_DB.connectstr & Chr(34)
        ret = ret & vbNewLine
        ret = ret & Space(8) & "If DBbase.DBopen(dbcn, connectstring) = true Then"
        ret = ret & vbNewLine
        ' The inserted lines are indented to sit inside the generated If.
        ret = ret & set_VB_insertsql()

        ret = ret & vbNewLine
        ret = ret & Space(12) & "ret = DBbase.DBexcute(dbcn, sql)"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "call dbcn.Close"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "End If"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Return ret"
        ret = ret & vbNewLine

        ret = ret & Space(4) & "End Function"
        ret = ret & vbNewLine

        Return ret
    End Function
    ''' <summary>
    ''' Generates lines that build the INSERT at run time. For ID (number) and NAME (string) holding
    ''' 1 and りんご, the built text is "INSERT INTO [PRODUCT] ([ID],[NAME]) VALUES (1,'りんご')". Numbers
    ''' and Booleans go in through ToString without quotes, and every other class goes between
    ''' single quotes. Values are spliced into the text, not passed as parameters.
    ''' </summary>
    Private Function set_VB_insertsql() As String
        Dim ret As String
        Dim cnt As Integer
        Dim col As DB_column
        Dim type As d_type
        ret = ""

        If m_column.Count > 0 Then
            ret = vbNewLine
            ret = ret & Space(12) & "sql = " & Chr(34) & "INSERT INTO [" & m_tablename & "] " & Chr(34)
            ret = ret & vbNewLine

            For cnt = 0 To m_column.Count - 1
                col = m_column(cnt)
                If cnt = 0 Then
                    ret = ret & Space(12) & "sql &= " & Chr(34) & "(["
                Else
                    ret = ret & Space(12) & "sql &= " & Chr(34) & ",["
                End If
                ret = ret & col.C_COLUMN_NAME & "]" & Chr(34)
                ret = ret & vbNewLine
            Next
            ' The closing bracket of the column list and the VALUES keyword are written as one
            ' piece between the two loops.
            ret = ret & Space(12) & "sql &= " & Chr(34) & ") VALUES " & Chr(34)
            ret = ret & vbNewLine

            For cnt = 0 To m_column.Count - 1
                If cnt = 0 Then
                    ret = ret & Space(12) & "sql &= " & Chr(34) & "("
                Else
                    ret = ret & Space(12) & "sql &= " & Chr(34) & ","
                End If
                col = m_column(cnt)
                type = get_data_type(col.C_FRAMEWORK_TYPE)
                If type.type_class = w_class.num Then
                    ret = ret & Chr(34) & " & oneline." & col.C_COLUMN_NAME & ".ToString"
                ElseIf type.type_class = w_class.bool Then
                    ret = ret & Chr(34) & " & oneline." & col.C_COLUMN_NAME & ".ToString"
                ElseIf type.type_class = w_class.dt Then
                    ret = ret & "'" & Chr(34) & " & oneline." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                ElseIf type.type_class = w_class.str Then
                    ret = ret & "'" & Chr(34) & " & oneline." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                ElseIf type.type_class = w_class.bin Then
                    ret = ret & "'" & Chr(34) & " & oneline." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                Else
                    ret = ret & "'" & Chr(34) & " & oneline." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                End If
                ret = ret & vbNewLine
            Next

            ret = ret & Space(12) & "sql &= " & Chr(34) & ")" & Chr(34)
            ret = ret & vbNewLine
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Generates dbupdate_oneline. New values come in oneline and the row to change in primarykey,
    ''' so a key column can be changed by giving the old key in primarykey and the new value in
    ''' oneline.
    ''' </summary>
    Private Function set_VB_dbupdate_oneline() As String
        Dim ret As String

        ret = vbNewLine
        ret = ret & Space(4) & "Public Shared function dbupdate_oneline(ByRef oneline As " & m_tablename & ",ByRef primarykey As " & m_tablename & "_PK) As Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim ret as Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim dbcn As New OdbcConnection"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim connectstring As String"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim sql as String"
        ret = ret & vbNewLine

        ret = ret & vbNewLine
        ret = ret & Space(8) & "ret = False"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "connectstring = " & Chr(34) & m_DB.connectstr & Chr(34)
        ret = ret & vbNewLine
        ret = ret & Space(8) & "If DBbase.DBopen(dbcn, connectstring) = true Then"
        ret = ret & vbNewLine
        ret = ret & set_VB_updatesql()

        ret = ret & vbNewLine
        ret = ret & Space(12) & "ret = DBbase.DBexcute(dbcn, sql)"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "call dbcn.Close"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "End If"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Return ret"
        ret = ret & vbNewLine

        ret = ret & Space(4) & "End Function"
        ret = ret & vbNewLine


        Return ret
    End Function
    ''' <summary>
    ''' The built UPDATE sets every column, key columns included, then adds one condition per key
    ''' column from primarykey, joined with AND. For key ID: "UPDATE [PRODUCT] SET [ID] = 1,[NAME] =
    ''' 'りんご' WHERE [ID] = 1". With no unique index entry no WHERE is added, and the built statement
    ''' applies to every row.
    ''' </summary>
    Private Function set_VB_updatesql() As String
        Dim ret As String
        Dim cnt As Integer
        Dim col As DB_column
        Dim type As d_type

        ret = ""

        If m_column.Count > 0 Then
            ret = vbNewLine
            ret = ret & Space(12) & "sql = " & Chr(34) & "UPDATE [" & m_tablename & "] SET" & Chr(34)
            ret = ret & vbNewLine

            For cnt = 0 To m_column.Count - 1
                col = m_column(cnt)
                type = get_data_type(col.C_FRAMEWORK_TYPE)
                If cnt = 0 Then
                    ret = ret & Space(12) & "sql &= " & Chr(34) & " ["
                Else
                    ret = ret & Space(12) & "sql &= " & Chr(34) & ",["
                End If
                ret = ret & col.C_COLUMN_NAME & "] = "
                If type.type_class = w_class.num Then
                    ret = ret & Chr(34) & " & oneline." & col.C_COLUMN_NAME & ".ToString"
                ElseIf type.type_class = w_class.bool Then
                    ret = ret & Chr(34) & " & oneline." & col.C_COLUMN_NAME & ".ToString"
                ElseIf type.type_class = w_class.dt Then
                    ret = ret & "'" & Chr(34) & " & oneline." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                ElseIf type.type_class = w_class.str Then
                    ret = ret & "'" & Chr(34) & " & oneline." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                ElseIf type.type_class = w_class.bin Then
                    ret = ret & "'" & Chr(34) & " & oneline." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                Else
                    ret = ret & "'" & Chr(34) & " & oneline." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                End If
                ret = ret & vbNewLine
            Next

            ' Conditions come only from index entries with I_NON_UNIQUE = 0. Each key column is
            ' looked up through get_column, so its value is quoted by that column's own class.
            If m_index.Count > 0 Then
                Dim col_chk As DB_column
                Dim type_chk As d_type
                Dim index As DB_index
                Dim cnt_pk As Integer

                cnt_pk = 0
                For cnt = 0 To m_index.Count - 1
                    index = m_index(cnt)
                    If index.I_NON_UNIQUE = 0 Then
                        If cnt_pk = 0 Then
                            ret = ret & Space(12) & "sql &= " & Chr(34) & " WHERE ["
                        Else
                            ret = ret & Space(12) & "sql &= " & Chr(34) & " AND ["
                        End If
                        col_chk = get_column(index.I_COLUMN_NAME)
                        ret = ret & col_chk.C_COLUMN_NAME & "] = "
                        type_chk = get_data_type(col_chk.C_FRAMEWORK_TYPE)
                        If type_chk.type_class = w_class.num Then
                            ret = ret & Chr(34) & " & primarykey." & col_chk.C_COLUMN_NAME & ".ToString"
                        ElseIf type_chk.type_class = w_class.bool Then
                            ret = ret & Chr(34) & " & primarykey." & col_chk.C_COLUMN_NAME & ".ToString"
                        ElseIf type_chk.type_class = w_class.dt Then
                            ret = ret & "'" & Chr(34) & " & primarykey." & col_chk.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                        ElseIf type_chk.type_class = w_class.str Then
                            ret = ret & "'" & Chr(34) & " & primarykey." & col_chk.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                        ElseIf type_chk.type_class = w_class.bin Then
                            ret = ret & "'" & Chr(34) & " & primarykey." & col_chk.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                        Else
                            ret = ret & "'" & Chr(34) & " & primarykey." & col_chk.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                        End If
                        ret = ret & vbNewLine
                        cnt_pk = cnt_pk + 1
                    End If
                Next

            End If

        End If

        Return ret
    End Function
    ''' <summary>
    ''' Generates dbdelete_oneline; the oneline parameter is taken, but only primarykey feeds the
    ''' built statement.
    ''' </summary>
    Private Function set_VB_dbdelete_oneline() As String
        Dim ret As String

        ret = vbNewLine
        ret = ret & Space(4) & "Public Shared function dbdelete_oneline(ByRef oneline As " & m_tablename & ",ByRef primarykey As " & m_tablename & "_PK) As Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim ret as Boolean"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim dbcn As New OdbcConnection"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim connectstring As String"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Dim sql as String"
        ret = ret & vbNewLine

        ret = ret & vbNewLine
        ret = ret & Space(8) & "ret = False"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "connectstring = " & Chr(34) & m_DB.connectstr & Chr(34)
        ret = ret & vbNewLine
        ret = ret & Space(8) & "If DBbase.DBopen(dbcn, connectstring) = true Then"
        ret = ret & vbNewLine
        ret = ret & set_VB_deletesql()

        ret = ret & vbNewLine
        ret = ret & Space(12) & "ret = DBbase.DBexcute(dbcn, sql)"
        ret = ret & vbNewLine
        ret = ret & Space(12) & "call dbcn.Close"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "End If"
        ret = ret & vbNewLine
        ret = ret & Space(8) & "Return ret"
        ret = ret & vbNewLine

        ret = ret & Space(4) & "End Function"
        ret = ret & vbNewLine


        Return ret
    End Function
    ''' <summary>
    ''' The built DELETE has one condition per key column, e.g. "DELETE FROM [PRODUCT] WHERE [ID] =
    ''' 1". With no unique index entry it has no WHERE and deletes every row; with no columns the
    ''' result is empty.
    ''' </summary>
    Private Function set_VB_deletesql() As String
        Dim ret As String
        Dim cnt As Integer

        ret = ""

        If m_column.Count > 0 Then
            ret = vbNewLine
            ret = ret & Space(12) & "sql = " & Chr(34) & "DELETE FROM [" & m_tablename & "]" & Chr(34)
            ret = ret & vbNewLine

            If m_index.Count > 0 Then
                Dim col As DB_column
                Dim type As d_type
                Dim index As DB_index
                Dim cnt_pk As Integer

                cnt_pk = 0
                For cnt = 0 To m_index.Count - 1
                    index = m_index(cnt)
                    If index.I_NON_UNIQUE = 0 Then
                        If cnt_pk = 0 Then
                            ret = ret & Space(12) & "sql &= " & Chr(34) & " WHERE ["
                        Else
                            ret = ret & Space(12) & "sql &= " & Chr(34) & " AND ["
                        End If
                        col = get_column(index.I_COLUMN_NAME)
                        ret = ret & col.C_COLUMN_NAME & "] = "
                        type = get_data_type(col.C_FRAMEWORK_TYPE)
                        If type.type_class = w_class.num Then
                            ret = ret & Chr(34) & " & primarykey." & col.C_COLUMN_NAME & ".ToString"
                        ElseIf type.type_class = w_class.bool Then
                            ret = ret & Chr(34) & " & primarykey." & col.C_COLUMN_NAME & ".ToString"
                        ElseIf type.type_class = w_class.dt Then
                            ret = ret & "'" & Chr(34) & " & primarykey." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                        ElseIf type.type_class = w_class.str Then
                            ret = ret & "'" & Chr(34) & " & primarykey." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                        ElseIf type.type_class = w_class.bin Then
                            ret = ret & "'" & Chr(34) & " & primarykey." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                        Else
                            ret = ret & "'" & Chr(34) & " & primarykey." & col.C_COLUMN_NAME & " & " & Chr(34) & "'" & Chr(34)
                        End If
                        ret = ret & vbNewLine
                        cnt_pk = cnt_pk + 1
                    End If
                Next

            End If

        End If

        Return ret
    End Function

    ''' <summary>
    ''' Builds VB lines that assemble a CREATE TABLE in sql, using the native type names of the
    ''' database code in m_DB.database. Key columns form a CONSTRAINT &lt;table&gt;_PK PRIMARY KEY
    ''' clause, and each non-unique index entry becomes its own CREATE INDEX, with an execute line
    ''' before it so the previous statement runs first. The last statement built stays in sql with
    ''' no execute line after it.
    ''' </summary>
    Private Sub Set_SQLCREATE()
        Dim str_o As String
        Dim column As DB_column
        Dim cnt As Integer
        Dim type As DBd_type

        str_o = "sql = " & Chr(34)
        If m_column.Count > 0 Then

            str_o = str_o & "CREATE TABLE [" & m_tablename & "] (" & Chr(34)
            For cnt = 0 To m_column.Count - 1
                column = m_column(cnt)
                ' The type comes from the native name for the current database code, not from the
                ' framework type Set_table_class uses; a name missing from that code's table has
                ' class none and its column is skipped.
                type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                If type.type_class <> w_class.none Then
                    str_o = str_o & vbNewLine
                    str_o = str_o & "sql = sql & " & Chr(34)
                    If cnt <> 0 Then
                        str_o = str_o & ","
                    End If
                    str_o = str_o & "[" & column.C_COLUMN_NAME & "]"
                    str_o = str_o & Space(1)
                    str_o = str_o & column.C_TYPE_NAME
                    ' size_spec 1 means the type takes a size: size 10 gives TYPE(10), and a
                    ' numeric column with 2 decimal digits gives TYPE(10,2).
                    If type.size_spec = 1 Then
                        str_o = str_o & "("
                        str_o = str_o & column.C_COLUMN_SIZE.ToString
                        If type.type_class = w_class.num And column.C_DECIMAL_DIGITS <> 0 Then
                            str_o = str_o & "," & column.C_DECIMAL_DIGITS.ToString
                        End If
                        str_o = str_o & ")"
                    End If
                    str_o = str_o & Chr(34)
                End If
            Next

        End If

        If m_index.Count > 0 Then
            Dim index As DB_index
            Dim cnt_pk As Integer
            Dim chk_pk As Boolean
            Dim chk_pk_end As Boolean

            cnt_pk = 0
            chk_pk = False
            chk_pk_end = False
            For cnt = 0 To m_index.Count - 1
                index = m_index(cnt)
                ' For entries ID unique then NAME non-unique, the ID entry opens ",CONSTRAINT
                ' [T_PK] PRIMARY KEY ([ID]". The NAME entry closes it with two brackets, one for
                ' the key list and one for the column list. It then adds the execute line and sql
                ' = "CREATE INDEX [IDX_NAME] On T ([NAME])".
                If index.I_NON_UNIQUE = 0 Then
                    chk_pk = True
                    If cnt_pk = 0 Then
                        str_o = str_o & vbNewLine
                        str_o = str_o & "sql = sql & " & Chr(34)
                        str_o = str_o & ","
                        str_o = str_o & "CONSTRAINT [" & m_tablename & "_PK] PRIMARY KEY ("
                    End If
                    If cnt > 0 Then
                        str_o = str_o & ","
                    End If
                    str_o = str_o & "[" & index.I_COLUMN_NAME & "]"
                    cnt_pk = cnt_pk + 1
                Else
                    ' The first non-unique entry also closes the CREATE TABLE, just once, which
                    ' chk_pk_end tracks.
                    If chk_pk = True And chk_pk_end = False Then
                        str_o = str_o & ")"
                        str_o = str_o & ")" & Chr(34)
                        str_o = str_o & vbNewLine
                        chk_pk_end = True
                    ElseIf chk_pk_end = False Then
                        ' No primary key: the column list closes inside the last column's string.
                        str_o = str_o.Insert(str_o.Length - 1, ")")
                        chk_pk_end = True
                    End If
                    str_o = str_o & vbNewLine
                    ' The statement built so far runs before sql takes the CREATE INDEX.
                    str_o = str_o & "call DBbase.DBexcute(dbcn, sql)" & vbNewLine
                    str_o = str_o & "sql = " & Chr(34)
                    ' The index is named IDX_ plus the column name, so each index entry, which
                    ' names one column, gives a single-column index.
                    str_o = str_o & "CREATE INDEX [" & "IDX_" & index.I_COLUMN_NAME & "] On " & m_tablename & " ([" & index.I_COLUMN_NAME & "])"
                    str_o = str_o & Chr(34)
                    str_o = str_o & vbNewLine
                End If
            Next
            ' When every index entry is unique, nothing closed the key list inside the loop, so it
            ' is closed here.
            If chk_pk = True And chk_pk_end = False Then
                str_o = str_o & ")"
                str_o = str_o & ")" & Chr(34)
                str_o = str_o & vbNewLine
                chk_pk_end = True
            End If

        Else
            ' Without any index entry, the column list is closed by inserting ")" before the
            ' closing quote of the last line, e.g. sql = sql & ",[NAME] TYPE(50))".
            str_o = str_o.Insert(str_o.Length - 1, ")")

        End If

        str_o = str_o & vbNewLine
        m_SQLCREATE = str_o
    End Sub
    ''' <summary>
    ''' Builds VB lines that assemble an INSERT of every column known to the code's type table, with
    ''' values from a variable oneline. Numbers and Booleans go in bare through ToString, dates
    ''' through ToString inside single quotes and strings inside single quotes. Binary goes in as 0x
    ''' followed by the field's ToString(x). For ID and NAME the value lines read sql = sql &amp; "
    ''' " &amp; oneline.ID.ToString and sql = sql &amp; ",'" &amp; oneline.NAME &amp; "'".
    ''' </summary>
    Private Sub Set_SQLINSERT()
        Dim str_o As String
        Dim column As DB_column
        Dim cnt As Integer
        Dim type As DBd_type

        str_o = "sql = " & Chr(34)
        If m_column.Count > 0 Then

            str_o = str_o & "INSERT INTO [" & m_tablename & "] (" & Chr(34)
            For cnt = 0 To m_column.Count - 1
                column = m_column(cnt)
                type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                If type.type_class <> w_class.none Then
                    str_o = str_o & vbNewLine
                    str_o = str_o & "sql = sql & " & Chr(34)
                    If cnt <> 0 Then
                        str_o = str_o & ","
                    End If
                    str_o = str_o & "[" & column.C_COLUMN_NAME & "]" & Chr(34)
                End If
            Next
            str_o = str_o & vbNewLine
            str_o = str_o & "sql = sql & " & Chr(34)
            str_o = str_o & ")" & " VALUES (" & Chr(34)
            For cnt = 0 To m_column.Count - 1
                column = m_column(cnt)
                type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                If type.type_class <> w_class.none Then
                    str_o = str_o & vbNewLine
                    str_o = str_o & "sql = sql & " & Chr(34)
                    ' The first value gets a space instead of a comma, so the built text reads
                    ' "VALUES ( 1,'りんご')".
                    If cnt <> 0 Then
                        str_o = str_o & ","
                    Else
                        str_o = str_o & " "
                    End If

                    If type.type_class = w_class.num Then
                        str_o = str_o & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & ".ToString"
                    ElseIf type.type_class = w_class.bool Then
                        str_o = str_o & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & ".ToString"
                    ElseIf type.type_class = w_class.dt Then
                        str_o = str_o & "'" & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & ".ToString & " & Chr(34) & "'" & Chr(34)
                    ElseIf type.type_class = w_class.str Then
                        str_o = str_o & "'" & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & " & " & Chr(34) & "'" & Chr(34)
                    ElseIf type.type_class = w_class.bin Then
                        str_o = str_o & Chr(34) & " & "
                        str_o = str_o & Chr(34) & "0x" & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & ".ToString(x)"
                    End If

                End If
            Next
            str_o = str_o & vbNewLine
            str_o = str_o & "sql = sql & " & Chr(34)
            str_o = str_o & ")" & Chr(34)

        End If
        str_o = str_o & vbNewLine
        m_SQLINSERT = str_o
    End Sub

    ''' <summary>
    ''' Uses the same value rules as Set_SQLINSERT, for SET. The WHERE conditions name key columns
    ''' qualified with the table, take values from the same oneline fields and join with " And ".
    ''' Example: sql = sql &amp; " WHERE [PRODUCT].[ID] = " &amp; oneline.ID.ToString.
    ''' </summary>
    Private Sub Set_SQLUPDATE()
        Dim str_o As String
        Dim column As DB_column
        Dim cnt As Integer
        Dim type As DBd_type

        str_o = "sql = " & Chr(34)
        If m_column.Count > 0 Then

            str_o = str_o & "UPDATE [" & m_tablename & "] SET" & Chr(34)
            For cnt = 0 To m_column.Count - 1
                column = m_column(cnt)
                type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                If type.type_class <> w_class.none Then
                    str_o = str_o & vbNewLine
                    str_o = str_o & "sql = sql & " & Chr(34)
                    If cnt <> 0 Then
                        str_o = str_o & ","
                    Else
                        str_o = str_o & " "
                    End If
                    str_o = str_o & "[" & column.C_COLUMN_NAME & "]"
                    str_o = str_o & " = "
                    If type.type_class = w_class.num Then
                        str_o = str_o & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & ".ToString"
                    ElseIf type.type_class = w_class.bool Then
                        str_o = str_o & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & ".ToString"
                    ElseIf type.type_class = w_class.dt Then
                        str_o = str_o & "'" & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & ".ToString & " & Chr(34) & "'" & Chr(34)
                    ElseIf type.type_class = w_class.str Then
                        str_o = str_o & "'" & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & " & " & Chr(34) & "'" & Chr(34)
                    ElseIf type.type_class = w_class.bin Then
                        str_o = str_o & Chr(34) & " & "
                        str_o = str_o & Chr(34) & "0x" & Chr(34) & " & "
                        str_o = str_o & "oneline." & column.C_COLUMN_NAME
                        str_o = str_o & ".ToString(x)"
                    End If
                End If
            Next

        End If

        If m_index.Count > 0 Then
            Dim cnt2 As Integer
            Dim column_chk As DB_column
            Dim type_chk As DBd_type
            Dim index As DB_index
            Dim cnt_pk As Integer

            cnt_pk = 0
            For cnt2 = 0 To m_index.Count - 1
                index = m_index(cnt2)
                If index.I_NON_UNIQUE = 0 Then
                    column_chk = get_column(index.I_COLUMN_NAME)
                    type_chk = get_DBd_type(m_DB.database, column_chk.C_TYPE_NAME)
                    ' A key column whose type the code's table lacks is left out of the WHERE;
                    ' cnt_pk counts only the conditions written.
                    If type_chk.type_class <> w_class.none Then
                        str_o = str_o & vbNewLine
                        str_o = str_o & "sql = sql & " & Chr(34)
                        If cnt_pk = 0 Then
                            str_o = str_o & " WHERE "
                        Else
                            str_o = str_o & " And "
                        End If
                        str_o = str_o & "[" & m_tablename & "].[" & index.I_COLUMN_NAME & "]"
                        str_o = str_o & " = "
                        If type_chk.type_class = w_class.num Then
                            str_o = str_o & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & ".ToString"
                        ElseIf type_chk.type_class = w_class.bool Then
                            str_o = str_o & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & ".ToString"
                        ElseIf type_chk.type_class = w_class.dt Then
                            str_o = str_o & "'" & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & ".ToString & " & Chr(34) & "'" & Chr(34)
                        ElseIf type_chk.type_class = w_class.str Then
                            str_o = str_o & "'" & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & " & " & Chr(34) & "'" & Chr(34)
                        ElseIf type_chk.type_class = w_class.bin Then
                            str_o = str_o & Chr(34) & " & "
                            str_o = str_o & Chr(34) & "0x" & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & ".ToString(x)"
                        End If
                        cnt_pk = cnt_pk + 1
                    End If
                End If
            Next
        End If

        str_o = str_o & vbNewLine
        m_SQLUPDATE = str_o
    End Sub

    ''' <summary>
    ''' Columns and key conditions are qualified with the table name, and the WHERE takes oneline
    ''' fields like Set_SQLUPDATE does.
    ''' </summary>
    Private Sub Set_SQLSELECT()
        Dim str_o As String
        Dim column As DB_column
        Dim cnt As Integer
        Dim type As DBd_type

        str_o = "sql = " & Chr(34)
        If m_column.Count > 0 Then

            str_o = str_o & "SELECT" & Chr(34)

            Dim rec_cnt As Integer

            rec_cnt = 0

            For cnt = 0 To m_column.Count - 1
                column = m_column(cnt)
                type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                If type.type_class <> w_class.none Then
                    str_o = str_o & vbNewLine
                    ' rec_cnt counts the columns actually written, so the first gets a leading
                    ' space and the rest a comma, whatever was skipped before.
                    If rec_cnt = 0 Then
                        str_o = str_o & "sql = sql & " & Chr(34) & " "
                    Else
                        str_o = str_o & "sql = sql & " & Chr(34) & ","
                    End If
                    str_o = str_o & "[" & m_tablename & "].[" & column.C_COLUMN_NAME & "]" & Chr(34)

                    rec_cnt = rec_cnt + 1
                End If
            Next
        End If
        ' FROM is added even when the table has no columns.
        str_o = str_o & vbNewLine
        str_o = str_o & "sql = sql & " & Chr(34)
        str_o = str_o & " FROM [" & m_tablename & "]" & Chr(34)

        If m_index.Count > 0 Then
            Dim index As DB_index
            Dim column_chk As DB_column
            Dim type_chk As DBd_type
            Dim cnt2 As Integer
            Dim rec_cnt As Integer

            rec_cnt = 0

            For cnt2 = 0 To m_index.Count - 1
                index = m_index(cnt2)

                If index.I_NON_UNIQUE = 0 Then
                    column_chk = get_column(index.I_COLUMN_NAME)
                    type_chk = get_DBd_type(m_DB.database, column_chk.C_TYPE_NAME)
                    If type_chk.type_class <> w_class.none Then
                        str_o = str_o & vbNewLine
                        str_o = str_o & "sql = sql & " & Chr(34)
                        If rec_cnt = 0 Then
                            str_o = str_o & " WHERE "
                        Else
                            str_o = str_o & " AND "
                        End If
                        str_o = str_o & "[" & m_tablename & "].[" & index.I_COLUMN_NAME & "]"
                        str_o = str_o & " = "
                        If type_chk.type_class = w_class.num Then
                            str_o = str_o & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & ".ToString"
                        ElseIf type_chk.type_class = w_class.bool Then
                            str_o = str_o & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & ".ToString"
                        ElseIf type_chk.type_class = w_class.dt Then
                            str_o = str_o & "'" & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & ".ToString & " & Chr(34) & "'" & Chr(34)
                        ElseIf type_chk.type_class = w_class.str Then
                            str_o = str_o & "'" & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & " & " & Chr(34) & "'" & Chr(34)
                        ElseIf type_chk.type_class = w_class.bin Then
                            str_o = str_o & Chr(34) & " & "
                            str_o = str_o & Chr(34) & "0x" & Chr(34) & " & "
                            str_o = str_o & "oneline." & column_chk.C_COLUMN_NAME
                            str_o = str_o & ".ToString(x)"
                        End If

                        rec_cnt = rec_cnt + 1
                    End If
                End If
            Next

        End If

        str_o = str_o & vbNewLine
        m_SQLSELECT = str_o
    End Sub

    ''' <summary>
    ''' Exports the chosen table to the CSV file at m_data.Filepath. The SELECT lists every mapped
    ''' column except binary ones, adds m_data.SQLWHERE as written, and orders by the key columns.
    ''' The file has a header of field names, then one line per row, and CSV_output turns True once
    ''' a row is written.
    ''' </summary>
    Public Sub csvtextoutput()
        Dim sql As String
        Dim index As DB_index
        Dim column As DB_column
        Dim type As DBd_type
        Dim cnt_index As Integer
        Dim cnt_column As Integer

        Dim rec_cnt As Integer
        Dim reader As OdbcDataReader
        Dim otxt As String
        Dim chk_orderby As Boolean

        Dim file_encode As System.Text.Encoding
        Dim sWriter As System.IO.StreamWriter

        rec_cnt = 0

        sql = "SELECT"
        For cnt_column = 0 To m_column.Count - 1
            column = m_column(cnt_column)
            type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
            ' Binary columns and columns unknown to the code's type table stay out of the export.
            If type.type_class <> w_class.none And type.type_class <> w_class.bin Then
                If rec_cnt = 0 Then
                    sql = sql & " "
                Else
                    sql = sql & ","
                End If
                sql = sql & "[" & m_tablename & "]" & "." & "[" & column.C_COLUMN_NAME & "]"
                rec_cnt = rec_cnt + 1
            End If

        Next

        sql = sql & " FROM [" & m_tablename & "]"
        ' SQLWHERE is condition text without the WHERE keyword and is appended unchanged.
        If m_data.SQLWHERE <> "" Then
            sql = sql & " WHERE " & m_data.SQLWHERE
        End If

        chk_orderby = False
        rec_cnt = 0
        For cnt_index = 0 To m_index.Count - 1
            index = m_index(cnt_index)

            If index.I_NON_UNIQUE = 0 Then
                ' ORDER BY is written once, before the first key column, and the key columns
                ' follow in m_index order.
                If chk_orderby = False Then
                    sql = sql & " ORDER BY "
                End If
                If rec_cnt > 0 Then
                    sql = sql & ","
                End If
                sql = sql & "[" & index.I_COLUMN_NAME & "]"
                rec_cnt = rec_cnt + 1
                chk_orderby = True
            End If
        Next

        file_encode = System.Text.Encoding.Default
        ' The writer creates or truncates the file before connecting, so a failed connection or
        ' query still leaves an empty file.
        sWriter = New System.IO.StreamWriter(m_data.Filepath, False, file_encode)

        If DBopen(m_dbcn, m_DB.connectstr, False, "") = True Then
            reader = DBread(m_dbcn, sql, False)
            If reader IsNot Nothing Then
                otxt = ""

                ' Header names come from the reader, and csvtextinput reads such a header back as
                ' column names.
                If reader.FieldCount > 0 Then
                    For cnt_column = 0 To reader.FieldCount - 1
                        If cnt_column <> 0 Then
                            otxt = otxt & ","
                        End If
                        otxt = otxt & reader.GetName(cnt_column)
                    Next
                    sWriter.WriteLine(otxt)
                End If


                While (reader.Read)
                    otxt = ""

                    For cnt_column = 0 To reader.FieldCount - 1
                        If cnt_column <> 0 Then
                            otxt = otxt & ","
                        End If

                        ' Each value's type is found again from the reader's field name. Date and
                        ' string values are wrapped in double quotes, strings first passing
                        ' through cnvcsvtext. Other values are written with ToString, so a null
                        ' becomes an empty field, because DBNull's ToString is empty.
                        column = get_column(reader.GetName(cnt_column))
                        type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                        If type.type_class = w_class.dt Then

                            otxt = otxt & """" & reader.GetValue(cnt_column).ToString() & """"

                        ElseIf type.type_class = w_class.str Then

                            otxt = otxt & """" & cnvcsvtext(reader.GetValue(cnt_column).ToString()) & """"

                        Else

                            otxt = otxt & reader.GetValue(cnt_column).ToString()


                        End If

                    Next
                    sWriter.WriteLine(otxt)

                    m_data.CSV_output = True


                End While

                reader.Close()
            End If

            m_dbcn.Close()

        End If

        sWriter.Close()

    End Sub

    ''' <summary>
    ''' Imports the CSV at m_data.Filepath into the chosen table. The header must name only table
    ''' columns and must include every key column. Each data row is checked and looked up by its key
    ''' values, then written as an UPDATE when a row matches or an INSERT otherwise. Rows that fail
    ''' the check are skipped without a message, and statement failures are not reported here.
    ''' </summary>
    Public Sub csvtextinput()
        Dim index As DB_index
        ' index_column holds the key columns at its front and cnt counts them. With no index
        ' entries the bound is -1, which VB accepts as an empty array.
        Dim index_column(m_index.Count - 1) As String
        Dim cnt_index As Integer
        Dim data_column(m_column.Count - 1) As String
        Dim data_value(m_column.Count - 1) As String

        Dim cnt3 As Integer

        Dim file_encode As System.Text.Encoding
        Dim parser As Microsoft.VisualBasic.FileIO.TextFieldParser
        Dim cnt As Integer
        Dim linecnt As Integer
        Dim field() As String
        Dim cnt2 As Integer

        file_encode = get_textfile_encoding(m_data.Filepath)
        ' Bytes that tell no encoding are read in the one that CSV output writes.
        If file_encode Is Nothing Then file_encode = System.Text.Encoding.Default
        parser = New Microsoft.VisualBasic.FileIO.TextFieldParser(m_data.Filepath, file_encode)

        cnt = 0
        If m_index.Count > 0 Then
            For cnt_index = 0 To m_index.Count - 1
                index = m_index(cnt_index)

                If index.I_NON_UNIQUE = 0 Then
                    cnt = cnt + 1
                    index_column(cnt - 1) = index.I_COLUMN_NAME
                End If
            Next
        End If

        ' A table without a unique index entry can't be matched row by row, so nothing is read.
        If cnt = 0 Then
            MsgBox("テーブルのプライマリキーが未定義のため処理できません")
        Else
            linecnt = 0
            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(",")

            While parser.EndOfData = False
                linecnt = linecnt + 1
                field = parser.ReadFields()
                ' The first line is the header. It is checked before any data row, and its names
                ' fix which column each field belongs to.
                If linecnt = 1 Then
                    For cnt2 = 0 To field.Length - 1
                        ' A name counts as a table column only when get_column returns that exact
                        ' name; an empty name is rejected first.
                        If field(cnt2) = "" OrElse get_column(field(cnt2)).C_COLUMN_NAME <> field(cnt2) Then
                            MsgBox("テキストデータにテーブルに無い項目があるため処理できません")
                            parser.Close()
                            Exit Sub
                        End If
                    Next

                    For cnt2 = 0 To field.Length - 1
                        data_column(cnt2) = field(cnt2)
                    Next

                    Dim chk As Boolean
                    Dim cnt3_sub As Integer
                    chk = True
                    ' Every key column must appear among the header names, or the import stops
                    ' before any row is written.
                    For cnt2 = 0 To cnt - 1

                        Dim chk_sub As Boolean
                        chk_sub = False
                        For cnt3_sub = 0 To field.Length - 1
                            If index_column(cnt2) = data_column(cnt3_sub) Then
                                chk_sub = True
                            End If
                        Next
                        If chk_sub = False Then
                            chk = False
                            Exit For
                        End If
                    Next
                    If chk = False Then
                        MsgBox("テキストデータにプライマリキーが無いため処理できません")
                        parser.Close()
                        Exit Sub
                    End If

                End If

                If linecnt > 1 Then
                    ' The connection is opened and closed once per data row.
                    If DBopen(m_dbcn, m_DB.connectstr, False, "") = False Then
                        MsgBox("データベースに接続出来ないため処理できません")
                        parser.Close()
                        Exit Sub
                    Else
                        ' Fields are copied by position, so data_value(i) belongs to the header
                        ' column data_column(i).
                        For cnt2 = 0 To field.Length - 1
                            data_value(cnt2) = field(cnt2)
                        Next

                        Dim chk_value As Boolean
                        chk_value = True
                        For cnt2 = 0 To field.Length - 1
                            Dim column_v As DB_column = get_column(data_column(cnt2))
                            Dim type_v As DBd_type = get_DBd_type(m_DB.database, column_v.C_TYPE_NAME)
                            ' The class comes from the native type's framework type, the same
                            ' chain TypeTableTests checks, and chk_csv_value decides by it.
                            If chk_csv_value(get_data_type(type_v.Framework型).type_class, data_value(cnt2)) = False Then
                                chk_value = False
                                Exit For
                            End If
                        Next
                        ' Closing here keeps the per-row open and close paired when a row is
                        ' skipped.
                        If chk_value = False Then
                            m_dbcn.Close()
                            Continue While
                        End If

                        ' データ確認
                        Dim sql As String

                        ' Looks the row up by key. With keys ID (number) and CODE (string) holding
                        ' 5 and O'B, the text is "SELECT * FROM [T] WHERE [ID] = 5 AND [CODE] =
                        ' 'O''B'". Dates and strings are quoted with inner single quotes doubled,
                        ' and numbers go in bare.
                        sql = "SELECT * FROM [" & m_tablename & "] WHERE "

                        For cnt2 = 0 To cnt - 1
                            If cnt2 > 0 Then
                                sql = sql & " AND "
                            End If
                            sql = sql & "[" & index_column(cnt2) & "] = "

                            Dim column As DB_column
                            Dim type As DBd_type
                            Dim type_d As d_type

                            column = get_column(index_column(cnt2))
                            type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                            type_d = get_data_type(type.Framework型)

                            If type_d.type_class = w_class.dt Or type_d.type_class = w_class.str Then
                                sql = sql & "'"
                            End If

                            For cnt3 = 0 To field.Length - 1
                                If data_column(cnt3) = index_column(cnt2) Then
                                    If type_d.type_class = w_class.bin Then
                                        sql = sql & "0x"
                                    End If
                                    sql = sql & data_value(cnt3).Replace("'", "''")
                                    Exit For
                                End If
                            Next
                            If type_d.type_class = w_class.dt Or type_d.type_class = w_class.str Then
                                sql = sql & "'"
                            End If
                        Next

                        Dim READER As OdbcDataReader

                        ' The reader only shows whether the key already exists.
                        READER = DBoneread(m_dbcn, sql, False)
                        If READER IsNot Nothing Then

                            If READER.Read = True Then
                                ' The UPDATE sets every header column, keys included, to the row's
                                ' values, with the same quoting as the lookup and 0x before binary
                                ' values.
                                sql = "UPDATE [" & m_tablename & "] SET"
                                For cnt2 = 0 To field.Length - 1
                                    If cnt2 = 0 Then
                                        sql = sql & " "
                                    Else
                                        sql = sql & ","
                                    End If
                                    sql = sql & "[" & data_column(cnt2) & "] = "

                                    Dim column As DB_column
                                    Dim type As DBd_type
                                    Dim type_d As d_type

                                    column = get_column(data_column(cnt2))
                                    type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                                    type_d = get_data_type(type.Framework型)

                                    If type_d.type_class = w_class.dt Or type_d.type_class = w_class.str Then
                                        sql = sql & "'"
                                    ElseIf type_d.type_class = w_class.bin Then
                                        sql = sql & "0x"
                                    End If
                                    sql = sql & data_value(cnt2).Replace("'", "''")
                                    If type_d.type_class = w_class.dt Or type_d.type_class = w_class.str Then
                                        sql = sql & "'"
                                    End If
                                Next

                                ' The WHERE repeats the lookup's key conditions with the same
                                ' values, joined with " And ".
                                sql = sql & " WHERE "
                                For cnt2 = 0 To cnt - 1
                                    If cnt2 > 0 Then
                                        sql = sql & " And "
                                    End If
                                    sql = sql & "[" & index_column(cnt2) & "] = "

                                    Dim column As DB_column
                                    Dim type As DBd_type
                                    Dim type_d As d_type

                                    column = get_column(index_column(cnt2))
                                    type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                                    type_d = get_data_type(type.Framework型)

                                    If type_d.type_class = w_class.dt Or type_d.type_class = w_class.str Then
                                        sql = sql & "'"
                                    End If

                                    For cnt3 = 0 To field.Length - 1
                                        If data_column(cnt3) = index_column(cnt2) Then
                                            If type_d.type_class = w_class.bin Then
                                                sql = sql & "0x"
                                            End If
                                            sql = sql & data_value(cnt3).Replace("'", "''")
                                            Exit For
                                        End If
                                    Next

                                    If type_d.type_class = w_class.dt Or type_d.type_class = w_class.str Then
                                        sql = sql & "'"
                                    End If
                                Next
                            Else
                                ' The INSERT lists only the header columns; columns missing from
                                ' the file are left to the database.
                                sql = "INSERT INTO [" & m_tablename & "] ("

                                Dim fsql As String

                                fsql = ") VALUES ("

                                ' sql collects the column list while fsql collects the values in
                                ' the same order, and the two join after the loop.
                                For cnt2 = 0 To field.Length - 1
                                    If cnt2 = 0 Then
                                        sql = sql & "["
                                    Else
                                        sql = sql & ",["
                                    End If
                                    sql = sql & data_column(cnt2) & "]"

                                    If cnt2 > 0 Then
                                        fsql = fsql & ","
                                    End If

                                    Dim column As DB_column
                                    Dim type As DBd_type
                                    Dim type_d As d_type

                                    column = get_column(data_column(cnt2))
                                    type = get_DBd_type(m_DB.database, column.C_TYPE_NAME)
                                    type_d = get_data_type(type.Framework型)


                                    If type_d.type_class = w_class.dt Or type_d.type_class = w_class.str Then
                                        fsql = fsql & "'"
                                    ElseIf type_d.type_class = w_class.bin Then
                                        fsql = fsql & "0x"
                                    End If
                                    fsql = fsql & data_value(cnt2).Replace("'", "''")
                                    If type_d.type_class = w_class.dt Or type_d.type_class = w_class.str Then
                                        fsql = fsql & "'"
                                    End If
                                Next

                                sql = sql & fsql & ")"
                            End If

                            ' The reader is closed before the statement runs on the same
                            ' connection.
                            READER.Close()

                            ' The result is not checked, and a failing row does not stop the rows
                            ' after it.
                            DBexcute(m_dbcn, sql, False)
                        End If

                        m_dbcn.Close()


                    End If

                End If

            End While

        End If
        parser.Close()
    End Sub
    ''' <summary>
    ''' Dates and strings always pass. Binary passes when only hex digits remain after an optional
    ''' 0x or 0X, so "" and "0x" pass too. Every other class, numbers and Booleans alike, passes
    ''' when the text parses as an invariant-culture Decimal with exponents allowed, or as a
    ''' Boolean. "1.5e3" and "true" pass while "1,000" and "" fail, so an empty numeric field from a
    ''' null in csvtextoutput gets its row skipped.
    ''' </summary>
    Private Function chk_csv_value(ByVal type_class As Integer, ByVal value As String) As Boolean
        Dim num As Decimal
        Dim flag As Boolean

        If type_class = w_class.dt Or type_class = w_class.str Then
            Return True
        ElseIf type_class = w_class.bin Then
            Dim hex As String = value
            If hex.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
                hex = hex.Substring(2)
            End If
            Return System.Text.RegularExpressions.Regex.IsMatch(hex, "\A[0-9A-Fa-f]*\z")
        End If

        Return Decimal.TryParse(value, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, num) OrElse Boolean.TryParse(value, flag)
    End Function

    ''' <summary>
    ''' Deletes the rows matched by m_data.SQLWHERE, or every row of the table when it is empty.
    ''' DBexcute's outcome is not reported; only a failed connect shows a message.
    ''' </summary>
    Public Sub tabledatadelete()
        Dim str_o As String

        str_o = "DELETE FROM [" & m_tablename & "]"

        If m_data.SQLWHERE <> "" Then
            str_o = str_o & " WHERE " & m_data.SQLWHERE
        End If

        If DBopen(m_dbcn, m_DB.connectstr, False, "") = False Then
            MsgBox("データベースに接続出来ないため処理できません")
        Else
            DBexcute(m_dbcn, str_o, False)


            m_dbcn.Close()
        End If
    End Sub

    ''' <summary>
    ''' In this module only Init touches these fields.
    ''' </summary>
    Public Structure Scrn_status
        Public firstitem As Object 'テーブル
        Public head_firstitem As Object 'ヘッダー情報
        Public head_lastitem As Object
        Public line_firstitem As Object 'ライン情報先頭
        Public line_lastitem As Object
        Public tail_firstitem As Object 'フッダー情報
        Public tail_lastitem As Object
        Public curitem As Object 'ライン情報の現在
        Public preitem As Object
        Public nxtitem As Object
        Public Sub Init()
            firstitem = Nothing
            head_firstitem = Nothing
            head_lastitem = Nothing
            line_firstitem = Nothing
            line_lastitem = Nothing
            tail_firstitem = Nothing
            tail_lastitem = Nothing
            curitem = Nothing
            preitem = Nothing
            nxtitem = Nothing

        End Sub
    End Structure
    ''' <summary>
    ''' database is the one-letter code that also selects the type table in get_DBd_type. connectstr
    ''' is either rebuilt from the other fields by Set_connectstr or taken as saved by read_config.
    ''' </summary>
    Public Structure Scrn_DB
        Public database As String
        Public odbc_driver As String
        Public DBsource As String
        Public server_name As String
        Public database_name As String
        Public userID As String
        Public password As String
        Public chb_edit As Boolean
        Public connectstr As String
        Public Sub Init()
            database = ""
            DBsource = ""
            server_name = ""
            database_name = ""
            userID = ""
            password = ""
            chb_edit = False
            database = ""
            odbc_driver = ""
            connectstr = ""
        End Sub
        ''' <summary>
        ''' The code picks the driver and which of DBsource, server_name and database_name go in,
        ''' and the unused ones are cleared. For "S" with server srv, database db, user u and
        ''' password p the result is "Driver={SQL Server};SERVER=srv;DATABASE=db;UID=u;PWD=p;".
        ''' </summary>
        Public Sub Set_connectstr()

            If database = "A" Then
                ' The extension check is case-sensitive, so ".MDB" takes the accdb driver like any
                ' other extension.
                If System.IO.Path.GetExtension(DBsource) = ".mdb" Then
                    odbc_driver = "Microsoft Access Driver (*.mdb)"
                ElseIf System.IO.Path.GetExtension(DBsource) = ".accdb" Then
                    odbc_driver = "Microsoft Access Driver (*.mdb, *.accdb)"
                Else
                    odbc_driver = "Microsoft Access Driver (*.mdb, *.accdb)"
                End If
                connectstr = "Driver={" & odbc_driver & "};DBQ=" & DBsource & ";"
                server_name = ""
                database_name = ""
            ElseIf database = "M" Then
                odbc_driver = "MySQL ODBC 5.3 Unicode Driver"
                connectstr = "Driver={" & odbc_driver & "};SERVER=" & server_name & ";DATABASE=" & database_name & ";"
                DBsource = ""
            ElseIf database = "O" Then
                odbc_driver = "Oracle in instantclient_**_*"
                connectstr = "Driver={" & odbc_driver & "};DBQ=" & DBsource & ";"
                server_name = ""
                database_name = ""
            ElseIf database = "P" Then
                odbc_driver = "PostgreSQL Unicode"
                connectstr = "Driver={" & odbc_driver & "};SERVER=" & server_name & ";DATABASE=" & database_name & ";"
                DBsource = ""
            ElseIf database = "S" Then
                odbc_driver = "SQL Server"
                connectstr = "Driver={" & odbc_driver & "};SERVER=" & server_name & ";DATABASE=" & database_name & ";"
                DBsource = ""

            Else
                ' Any other code keeps the driver already in odbc_driver and adds only the parts
                ' that are set.
                connectstr = "Driver={" & odbc_driver & "};"
                If DBsource <> "" Then
                    connectstr = connectstr & "DBQ=" & DBsource & ";"
                End If
                If server_name <> "" Then
                    connectstr = connectstr & "SERVER=" & server_name & ";"
                End If
                If database_name <> "" Then
                    connectstr = connectstr & "DATABASE=" & database_name & ";"
                End If

            End If

            ' Credentials are appended for every code, so empty ones still give "UID=;PWD=;".
            connectstr = connectstr & "UID=" & userID & ";PWD=" & password & ";"

        End Sub

    End Structure

    ''' <summary>
    ''' SQLWHERE filters output and delete, Filepath names the CSV file for both directions, and
    ''' CSV_output records whether output wrote a row. Neither rbtn field nor data_counter is read
    ''' in this module.
    ''' </summary>
    Public Structure Scrn_data
        Public rbtn_top100 As Boolean
        Public rbtn_selectall As Boolean
        Public SQLWHERE As String
        Public Filepath As String
        Public data_counter As Integer
        Public CSV_output As Boolean
        Public Sub Init()
            rbtn_top100 = True
            rbtn_selectall = False
            SQLWHERE = ""
            Filepath = ""

            data_counter = 0
            CSV_output = False

        End Sub
    End Structure


End Module
