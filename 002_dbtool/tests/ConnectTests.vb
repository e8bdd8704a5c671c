Imports System.IO
Imports dbtool.Modデータ構造参照
Imports Xunit

''' <summary>
''' Drives the window's DataBase tab through the Program helpers: each test starts the program in a
''' new prgbin folder, sets fields with Enter, and runs button handlers with Click. Enter assigns
''' the text and then runs that field's Validating handler. The tests check which tab a connect
''' leaves open, the table list, and the dbtool.cnfg file that a later Start reads back. They also
''' check how the code typed into the database field decides which fields are enabled and how
''' connectstr is rebuilt. WindowTest closes the window after each test.
''' </summary>
Public Class ConnectTests
    Inherits WindowTest

    <Fact>
    Public Sub Connect_with_code_A_lists_the_tables_and_the_next_start_shows_the_saved_settings()
        Dim dir As String = NewFolder()
        ' Connected creates the sample database in dir, starts the program there and connects with
        ' code A, using sample.db as the data source.
        Dim form = Connected(dir)
        ' A successful connect moves to tab 1; a failed one stays on tab 0, as the failed-connect
        ' test checks.
        Assert.Equal(1, form.main_tab.SelectedIndex)
        ' Column 3 of table_list holds the table names, PRODUCT before ORDERS; column 6 holds
        ' eight-digit zero-padded values, and PRODUCT's sample rows are IDs 1 to 3.
        Assert.Equal({"PRODUCT", "ORDERS"}, Texts(form.table_list, 3))
        Assert.Equal({"00000003", "00000002"}, Texts(form.table_list, 6))
        ' The settings file is written into the prgbin folder, which Start made the current
        ' directory.
        Assert.True(File.Exists(Path.Combine(dir, "dbtool.cnfg")))

        ' Start closes the first window and opens a new one in the same folder, so the values
        ' below can only come from the saved file.
        form = Start(dir)
        ' With saved settings the window opens on tab 0, not the tables tab, with the data source
        ' and connection string filled in.
        Assert.Equal(0, form.main_tab.SelectedIndex)
        Assert.Equal(Path.Combine(dir, "sample.db"), form.DBsource.Text)
        Assert.Equal("Driver={Microsoft Access Driver (*.mdb, *.accdb)};DBQ=" & Path.Combine(dir, "sample.db") & ";UID=;PWD=;", form.connectstr.Text)
    End Sub

    <Fact>
    Public Sub Connect_with_code_S_opens_the_database_name()
        Dim dir As String = NewFolder()
        ' The database is created here because this test connects by hand instead of through
        ' Connected.
        Standin.NewSampleDatabase(dir)
        Dim form = Start(dir)
        Enter(form.database, "S")
        ' Under code S the path goes into database_name instead of DBsource, and the connect still
        ' reaches sample.db.
        Enter(form.database_name, Path.Combine(dir, "sample.db"))
        Click("btn_connect_Click")
        Assert.Equal(1, form.main_tab.SelectedIndex)
        Assert.Equal({"PRODUCT", "ORDERS"}, Texts(form.table_list, 3))
    End Sub

    <Fact>
    Public Sub A_failed_connect_shows_the_drivers_message_and_stays_on_the_DataBase_tab()
        Dim dir As String = NewFolder()
        Dim form = Start(dir)
        Enter(form.database, "X")
        ' An unknown driver name makes the connect fail, and the message shown in mainmsg_lab
        ' comes from the ODBC driver manager.
        Enter(form.odbc_driver, "nosuch")
        Click("btn_connect_Click")
        Assert.Equal(0, form.main_tab.SelectedIndex)
        Assert.Contains("Driver Manager", form.mainmsg_lab.Text)
        Assert.Empty(form.table_list.Items)
        ' No settings file is written when the connect fails.
        Assert.False(File.Exists(Path.Combine(dir, "dbtool.cnfg")))
    End Sub

    ''' <summary>
    ''' Each row gives a code, the string expected after the five fields below are entered, and
    ''' whether the driver, data source and server fields end up enabled; code X puts every part
    ''' into the string and enables all three.
    ''' </summary>
    <Theory>
    <InlineData("A", "Driver={Microsoft Access Driver (*.mdb, *.accdb)};DBQ=f;UID=u;PWD=;", False, True, False)>
    <InlineData("S", "Driver={SQL Server};SERVER=h;DATABASE=d;UID=u;PWD=;", False, False, True)>
    <InlineData("O", "Driver={Oracle in instantclient_**_*};DBQ=f;UID=u;PWD=;", True, True, False)>
    <InlineData("M", "Driver={MySQL ODBC 5.3 Unicode Driver};SERVER=h;DATABASE=d;UID=u;PWD=;", True, False, True)>
    <InlineData("P", "Driver={PostgreSQL Unicode};SERVER=h;DATABASE=d;UID=u;PWD=;", True, False, True)>
    <InlineData("X", "Driver={Microsoft Access Driver (*.mdb, *.accdb)};DBQ=f;SERVER=h;DATABASE=d;UID=u;PWD=;", True, True, True)>
    Public Sub Each_code_enables_its_fields_and_rebuilds_the_connection_string(code As String, connectstr As String, driver As Boolean, source As Boolean, server As Boolean)
        Dim form = Start(NewFolder())
        ' The code is entered first, so each later Enter rebuilds the string from that code's
        ' template.
        Enter(form.database, code)
        Enter(form.DBsource, "f")
        Enter(form.server_name, "h")
        Enter(form.database_name, "d")
        Enter(form.userID, "u")
        Assert.Equal(connectstr, form.connectstr.Text)
        ' database_name must follow server_name, so the server flag appears twice.
        Assert.Equal({driver, source, server, server}, {form.odbc_driver.Enabled, form.DBsource.Enabled, form.server_name.Enabled, form.database_name.Enabled})
        ' connectstr stays read-only unless chb_edit is checked.
        Assert.False(form.connectstr.Enabled)
    End Sub

    <Fact>
    Public Sub A_file_dropped_on_the_data_source_becomes_the_data_source()
        Dim form = Start(NewFolder())
        ' Two files are dropped; only the first becomes the data source.
        Dim files As New DataObject(DataFormats.FileDrop, New String() {"/data/first.accdb", "/data/second.mdb"})
        ' The same event args go to both handlers, so the Effect set by DragEnter can be read
        ' before the drop.
        Dim drag As New DragEventArgs(files, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        Raise("DBsource_DragEnter", drag)
        Assert.Equal(DragDropEffects.Copy, drag.Effect)
        Raise("DBsource_DragDrop", drag)
        Assert.Equal("/data/first.accdb", form.DBsource.Text)
        ' A drop rebuilds connectstr as a typed entry does, here with the default code A template.
        Assert.Equal("Driver={Microsoft Access Driver (*.mdb, *.accdb)};DBQ=/data/first.accdb;UID=;PWD=;", form.connectstr.Text)
    End Sub

    <Fact>
    Public Sub Edit_mode_keeps_a_hand_typed_connection_string()
        Dim form = Start(NewFolder())
        ' Checking chb_edit enables connectstr for typing.
        form.chb_edit.Checked = True
        Assert.True(form.connectstr.Enabled)
        Enter(form.connectstr, "Driver={SQL Server};DATABASE=typed;")
        ' Leaving another field rebuilds the string outside edit mode; in edit mode both the box
        ' and m_DB.connectstr keep the typed text.
        Enter(form.userID, "u")
        Assert.Equal("Driver={SQL Server};DATABASE=typed;", form.connectstr.Text)
        Assert.Equal("Driver={SQL Server};DATABASE=typed;", m_DB.connectstr)
    End Sub

End Class
