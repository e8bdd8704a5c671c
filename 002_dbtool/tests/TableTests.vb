Imports System.IO
Imports dbtool.Modデータ構造参照
Imports Xunit

''' <summary>
''' Checks what selecting a table in table_list fills in: the index and column lists, the generated
''' class text in structure_str, and the generated SQL statements. It also checks the data tab,
''' which takes the table's name and shows the first rows in key order. Other tests cover the CREATE
''' text for tables without a primary key, the clear button, and header-click sorting of each list,
''' including after the lists are filled again. Every test starts from the sample database through
''' Connected.
''' </summary>
Public Class TableTests
    Inherits WindowTest

    <Fact>
    Public Sub Selecting_a_table_fills_its_tabs_and_opens_the_first_100_rows_ordered_by_the_key()
        Dim dir As String = NewFolder()
        Dim form = Connected(dir)
        ' Rows were inserted from 200 down, so the order 1, 2, 3, 101 below shows that the data
        ' list sorts by ID and not by insertion.
        AddRows()

        SelectTable("PRODUCT")
        Assert.Equal({"ID", "NAME"}, Texts(form.index_list, 5))
        Assert.Equal({"0", "1"}, Texts(form.index_list, 1))
        Assert.Equal({"ID", "NAME", "PRICE", "CREATED", "FLAG", "NOTE", "IMAGE"}, Texts(form.column_list, 1))
        ' Column 8 holds the .NET type name; PRICE and IMAGE come back as System.String.
        Assert.Equal({"System.Int32", "System.String", "System.String", "System.DateTime", "System.Boolean", "System.String", "System.String"}, Texts(form.column_list, 8))
        Assert.StartsWith("Public Class C_PRODUCT", form.structure_str.Text)
        Assert.Contains("Public Structure PRODUCT_PK", form.structure_str.Text)
        ' The string column NAME is set to an empty string literal in the generated class.
        Assert.Contains("NAME = """"" & vbNewLine, form.structure_str.Text)
        Assert.Contains("Public Shared function dbdelete_oneline", form.structure_str.Text)
        Assert.Contains("Dim dbcn As New OdbcConnection", form.structure_str.Text)
        Assert.Contains("sql = ""SELECT * FROM PRODUCT "" & where_sql", form.structure_str.Text)
        Assert.Contains("oneline.NAME = Cstr(reader(""NAME""))", form.structure_str.Text)
        ' The key is read with Cdec although column 8 reports System.Int32 for ID.
        Assert.Contains("primary_key.ID = Cdec(reader(""ID""))", form.structure_str.Text)
        Assert.Contains("sql &= "") VALUES """, form.structure_str.Text)
        Assert.StartsWith("sql = ""CREATE TABLE [PRODUCT] (""", form.SQLCREATE.Text)
        Assert.Contains("CONSTRAINT [PRODUCT_PK] PRIMARY KEY ([ID]))""", form.SQLCREATE.Text)
        Assert.StartsWith("sql = ""INSERT INTO [PRODUCT] (""", form.SQLINSERT.Text)
        Assert.StartsWith("sql = ""UPDATE [PRODUCT] SET""", form.SQLUPDATE.Text)
        ' The generated UPDATE is restricted to the row by the primary key value from oneline.
        Assert.Contains("sql = sql & "" WHERE [PRODUCT].[ID] = "" & oneline.ID.ToString", form.SQLUPDATE.Text)
        Assert.StartsWith("sql = ""SELECT""", form.SQLSELECT.Text)
        ' Date and binary values close their string literals.
        Assert.Contains("sql = sql & "",'"" & oneline.CREATED.ToString & ""'""" & vbNewLine, form.SQLINSERT.Text)
        Assert.Contains("sql = sql & "","" & ""0x"" & oneline.IMAGE.ToString(x)" & vbNewLine, form.SQLINSERT.Text)
        Assert.Contains("sql = sql & "",[CREATED] = '"" & oneline.CREATED.ToString & ""'""" & vbNewLine, form.SQLUPDATE.Text)
        Assert.Contains("sql = sql & "",[IMAGE] = "" & ""0x"" & oneline.IMAGE.ToString(x)" & vbNewLine, form.SQLUPDATE.Text)

        ' Selecting a table moves to tab 9 and titles it with the table name; Clear puts back
        ' *****Data*****.
        Assert.Equal(9, form.main_tab.SelectedIndex)
        Assert.Equal("PRODUCT", form.main_tab.TabPages(9).Text)
        Dim ids As String() = Texts(form.data_list, 1)
        Assert.Equal(100, ids.Length)
        ' That is 100 of 103 rows in key order: 1 to 3, then 101 up to 197.
        Assert.Equal({"1", "2", "3", "101"}, ids.Take(4))
        Assert.Equal("197", ids.Last())
    End Sub

    <Fact>
    Public Sub SQL_CREATE_closes_the_column_list_of_a_table_without_a_primary_key()
        ' NOKEY has neither key nor index, and IDXONLY has an index but no primary key. Both lack
        ' the CONSTRAINT line, so the closing parenthesis goes after the last column.
        Dim form = Connected(NewFolder(), "CREATE TABLE NOKEY (A INTEGER, V INTEGER)", "CREATE TABLE IDXONLY (A INTEGER, V INTEGER)", "CREATE INDEX IDX_V ON IDXONLY (V)")
        SelectTable("NOKEY")
        Assert.Equal(
            "sql = ""CREATE TABLE [NOKEY] (""" & vbNewLine &
            "sql = sql & ""[A] INTEGER""" & vbNewLine &
            "sql = sql & "",[V] INTEGER)""" & vbNewLine, form.SQLCREATE.Text)
        SelectTable("IDXONLY")
        ' For IDXONLY an execute line follows CREATE TABLE, and then the CREATE INDEX statement.
        Assert.StartsWith(
            "sql = ""CREATE TABLE [IDXONLY] (""" & vbNewLine &
            "sql = sql & ""[A] INTEGER""" & vbNewLine &
            "sql = sql & "",[V] INTEGER)""" & vbNewLine &
            "call DBbase.DBexcute(dbcn, sql)" & vbNewLine &
            "sql = ""CREATE INDEX [IDX_V] On IDXONLY ([V])""", form.SQLCREATE.Text)
    End Sub

    <Fact>
    Public Sub Clear_empties_the_settings_and_every_tab()
        Dim form = Connected(NewFolder())
        SelectTable("ORDERS")
        ' A table is selected first so that every tab has content for Clear to empty.
        Click("btn_clear_Click")
        Assert.Equal("", form.DBsource.Text)
        ' Clear resets connectstr to the code A template with empty values.
        Assert.Equal("Driver={Microsoft Access Driver (*.mdb, *.accdb)};DBQ=;UID=;PWD=;", form.connectstr.Text)
        Assert.Empty(form.table_list.Items)
        Assert.Empty(form.index_list.Items)
        Assert.Empty(form.column_list.Items)
        Assert.Empty(form.data_list.Items)
        Assert.Equal({"", "", "", "", ""}, {form.structure_str.Text, form.SQLCREATE.Text, form.SQLINSERT.Text, form.SQLUPDATE.Text, form.SQLSELECT.Text})
        Assert.Equal("*****Data*****", form.main_tab.TabPages(9).Text)
    End Sub

    <Fact>
    Public Sub Clicking_a_column_header_sorts_the_list_and_again_the_other_way()
        Dim form = Connected(NewFolder())
        ' Column 3 is the table name; the first click sorts ascending, putting ORDERS first.
        Raise("table_list_ColumnClick", New ColumnClickEventArgs(3))
        Assert.Equal({"ORDERS", "PRODUCT"}, Texts(form.table_list, 3))
        Raise("table_list_ColumnClick", New ColumnClickEventArgs(3))
        Assert.Equal({"PRODUCT", "ORDERS"}, Texts(form.table_list, 3))

        SelectTable("PRODUCT")
        ' A list sorts once the user sees its tab.
        ShowTab(2)
        ' Two clicks on column 5 give descending order, NAME before ID.
        Raise("index_list_ColumnClick", New ColumnClickEventArgs(5))
        Raise("index_list_ColumnClick", New ColumnClickEventArgs(5))
        Assert.Equal({"NAME", "ID"}, Texts(form.index_list, 5))
        ShowTab(3)
        Raise("column_list_ColumnClick", New ColumnClickEventArgs(1))
        ' Ascending by name, CREATED comes first of the seven columns.
        Assert.Equal("CREATED", Texts(form.column_list, 1)(0))
        ShowTab(9)
        Raise("data_list_ColumnClick", New ColumnClickEventArgs(2))
        ' Sorting by NAME is by text, putting O'Brien before the kana names.
        Assert.Equal({"O'Brien の紅茶", "みかん, 温州", "りんご"}, Texts(form.data_list, 2))

        ' Sorted lists are filled again in No. order, and a header click sorts them as before.
        Click("btn_検索_Click")
        ' A new search ignores the earlier header sort.
        Assert.Equal({"1", "2", "3"}, Texts(form.data_list, 1))
        SelectTable("ORDERS")
        Assert.Equal({"ORDER_NO"}, Texts(form.index_list, 5))
        Assert.Equal("ORDER_NO", Texts(form.column_list, 1)(0))
        ' Reconnecting fills table_list again in its first order, and the next click on column 3
        ' sorts it ascending.
        Click("btn_connect_Click")
        Assert.Equal({"PRODUCT", "ORDERS"}, Texts(form.table_list, 3))
        Raise("table_list_ColumnClick", New ColumnClickEventArgs(3))
        Assert.Equal({"ORDERS", "PRODUCT"}, Texts(form.table_list, 3))
    End Sub

End Class
