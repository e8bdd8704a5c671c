Imports System.IO
Imports dbtool.Modデータ構造参照
Imports Xunit

''' <summary>
''' Works the data tab of a connected sample database: SelectTable picks a table, and btn_検索_Click
''' searches with the text in SQLWHERE. The CSV handlers are run with their file and message dialogs
''' answered ahead of time through Answer. Export and Import are shared steps that type the folder
''' into FilePath, queue a file choice and run the handler, and Delete is only enabled after an
''' export. The checks cover the 100-row limit, errors written to dbtool.log, CSV quoting,
''' update-or-insert by key on input, and refused input files.
''' </summary>
Public Class DataTests
    Inherits WindowTest

    <Fact>
    Public Sub Search_shows_100_or_all_rows_that_match_the_WHERE_clause_in_key_order()
        Dim form = Connected(NewFolder())
        ' AddRows inserts IDs 200 down to 101, so PRODUCT holds 103 rows and a limited search
        ' stops short of them.
        AddRows()
        SelectTable("PRODUCT")
        ' The default search shows 100 rows; rbtn_selectall lifts that limit.
        Assert.Equal(100, form.data_list.Items.Count)
        ' A binary value shows 表示不可 and NULL shows Null.
        Assert.Equal({"表示不可", "Null", "表示不可"}, Texts(form.data_list, 7).Take(3))
        ' Sub-item 1 is ID, so 6 is NOTE and 7 is IMAGE; row 2's NOTE is NULL, which the CSV test
        ' also writes as an empty quoted field.
        Assert.Equal("Null", Texts(form.data_list, 6)(1))

        form.rbtn_selectall.PerformClick()
        Click("btn_検索_Click")
        ' 103 is the 3 sample rows plus the 100 added.
        Assert.Equal(103, form.data_list.Items.Count)

        Enter(form.SQLWHERE, "ID > 150 AND ID < 155")
        Click("btn_検索_Click")
        ' The WHERE text goes into the query as typed, and rows come back in key order.
        Assert.Equal({"151", "152", "153", "154"}, Texts(form.data_list, 1))
    End Sub

    <Fact>
    Public Sub A_WHERE_clause_with_an_unknown_column_shows_no_rows_and_logs_the_drivers_message_and_the_SQL()
        Dim dir As String = NewFolder()
        Dim form = Connected(dir)
        SelectTable("PRODUCT")
        Enter(form.SQLWHERE, "NOSUCH = 1")
        Click("btn_検索_Click")
        ' A failing query leaves the list empty instead of showing an error row.
        Assert.Empty(form.data_list.Items)
        Dim log As String = File.ReadAllText(Path.Combine(dir, "dbtool.log"))
        Assert.Contains(";ERR:", log)
        ' The logged SQL shows how a search is built: TOP 100, table and key in brackets, the
        ' WHERE text unchanged, then ORDER BY the key.
        Assert.Contains("no such column: NOSUCH (1);SQL=SELECT TOP 100 * FROM [PRODUCT] WHERE NOSUCH = 1 ORDER BY [ID]", log)
    End Sub

    ''' <summary>Shows all rows with ID below 3 and exports them to out.csv.</summary>
    Private Shared Function Export(dir As String) As String
        SelectTable("PRODUCT")
        mainform.rbtn_selectall.PerformClick()
        Enter(mainform.SQLWHERE, "ID < 3")
        Click("btn_検索_Click")
        ' After a search Delete stays disabled until an export has been written.
        Assert.False(mainform.btn_削除.Enabled)
        Dim file As String = Path.Combine(dir, "out.csv")
        ' The file dialogs open in the folder typed as the file path.
        Enter(mainform.FilePath, dir)
        ' ChooseFile types the full path into the dialog's file name box and presses its accept
        ' button.
        Answer(ChooseFile(file))
        Click("btn_CSV出力_Click")
        Return file
    End Function

    <Fact>
    Public Sub CSV_output_writes_the_rows_that_match_the_WHERE_clause_without_binary_columns()
        Dim dir As String = NewFolder()
        Dim form = Connected(dir)
        Dim file As String = Export(dir)
        ' Text values are quoted with inner quotes doubled, while numbers and booleans are not
        ' quoted. Dates use Date.ToString in the current culture, and IMAGE is left out of the
        ' file. Row 1's NOTE, 赤い "ふじ", becomes "赤い ""ふじ""".
        Assert.Equal({
            "ID,NAME,PRICE,CREATED,FLAG,NOTE",
            "1,""りんご"",120,""" & New Date(2024, 5, 6, 7, 8, 9).ToString() & """,True,""赤い """"ふじ""""""",
            "2,""みかん, 温州"",80,""" & New Date(2024, 5, 7, 10, 0, 0).ToString() & """,False,"""""}, IO.File.ReadAllLines(file))
        ' Writing the CSV is what enables Delete.
        Assert.True(form.btn_削除.Enabled)
    End Sub

    <Fact>
    Public Sub Delete_asks_first_then_deletes_the_exported_rows_that_match_the_WHERE_clause()
        Dim dir As String = NewFolder()
        Dim form = Connected(dir)
        Export(dir)
        ' Answering No leaves both listed rows in place.
        Answer(Press(DialogResult.No))
        Click("btn_削除_Click")
        ' Press reads the message box text before it answers.
        Assert.Equal("本当に削除しますか？", LastMessage)
        Assert.Equal(2, form.data_list.Items.Count)

        Answer(Press(DialogResult.Yes))
        Click("btn_削除_Click")
        ' After Yes, the rows matching ID < 3 are gone from the list.
        Assert.Empty(form.data_list.Items)
        Enter(form.SQLWHERE, "")
        Click("btn_検索_Click")
        ' With SQLWHERE cleared the whole table shows, and only row 3 is left.
        Assert.Equal({"3"}, Texts(form.data_list, 1))
    End Sub

    ''' <summary>Reads a CSV file of these lines into PRODUCT, answering the dialogs that follow.</summary>
    Private Shared Sub Import(dir As String, lines As String(), ParamArray afterwards() As Action(Of Form))
        Dim file As String = Path.Combine(dir, "in.csv")
        ' WriteAllLines writes UTF-8 without a byte order mark, which the Shift_JIS comment in the
        ' update test relies on.
        IO.File.WriteAllLines(file, lines)
        Enter(mainform.FilePath, dir)
        Answer(ChooseFile(file))
        ' Answers after the file choice are queued behind it, in the order their dialogs open.
        Answer(afterwards)
        Click("btn_CSV入力_Click")
    End Sub

    <Fact>
    Public Sub CSV_input_updates_rows_with_a_known_key_inserts_the_others_and_skips_bad_values()
        Dim dir As String = NewFolder()
        Dim form = Connected(dir)
        SelectTable("PRODUCT")
        Import(dir, {
            "ID,NAME,PRICE,CREATED,FLAG",
            "1,""りんご, 改"",150,2024-05-06 07:08:09,1",
            "9,""ぶどう"",500,2024-08-01 12:00:00,0",
            "10,""bad"",abc,2024-08-01 12:00:00,0"})
        ' ID 1 is updated and 9 inserted, and 10 is skipped because abc is not a valid PRICE; IDs
        ' 2 and 3 are not in the file and stay.
        Assert.Equal({"1", "2", "3", "9"}, Texts(form.data_list, 1))
        Assert.Equal({"りんご, 改", "みかん, 温州", "O'Brien の紅茶", "ぶどう"}, Texts(form.data_list, 2))
        Assert.Equal({"150", "80", "300.5", "500"}, Texts(form.data_list, 3))
        ' Bytes that fit Shift_JIS as well as UTF-8 are read as CSV output writes them.
        Import(dir, {"ID,NAME", "2,りんご改"})
        ' A file holding only the key and one column is accepted and changes row 2's NAME.
        Assert.Equal("りんご改", Texts(form.data_list, 2)(1))
    End Sub

    <Fact>
    Public Sub CSV_input_refuses_a_file_with_an_unknown_column_or_without_the_key()
        Dim dir As String = NewFolder()
        Dim form = Connected(dir)
        SelectTable("PRODUCT")
        ' Each refusal opens a message box that Press answers with OK.
        Import(dir, {"ID,NOSUCH", "1,x"}, Press(DialogResult.OK))
        Assert.Equal("テキストデータにテーブルに無い項目があるため処理できません", LastMessage)
        Import(dir, {"NAME,PRICE", "x,1"}, Press(DialogResult.OK))
        ' A file without the ID column is refused for lacking the key.
        Assert.Equal("テキストデータにプライマリキーが無いため処理できません", LastMessage)
        ' The file is closed again.
        IO.File.Open(Path.Combine(dir, "in.csv"), FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
        ' Neither refused file changed a row.
        Assert.Equal({"りんご", "みかん, 温州", "O'Brien の紅茶"}, Texts(form.data_list, 2))
    End Sub

End Class
