' Shows a database's structure and rows in a tabbed form: connection settings, tables, indexes,
' columns, generated SQL text and table data. Each connection field writes its value into m_DB
' when it validates and, unless manual edit mode is on, rebuilds the connection string; Disp_DBdef
' then repaints the fields and their enabled state. Connecting fills the table, index and column
' lists from shared module state. Selecting a table loads its definition, resets the data
' conditions held in m_data and queries either the top 100 rows or all rows into the data tab. The
' delete and CSV buttons are enabled from m_data flags, which changes to the row mode or the WHERE
' text reset.
Imports System.ComponentModel
Imports gplib.gpbase
Imports dblib
Imports dblib.dbbase
Imports gplib.ListViewItemComparer
Imports System.Data.Odbc
Imports dbtool.Modデータ構造参照
Public Class Frmデータ構造参照
    ''' <summary>
    ''' One comparer per list is kept as a field so that its ColumnClick handler can point the same
    ''' comparer at the clicked column before calling Sort.
    ''' </summary>
    Dim table_listViewItemSorter As gplib.ListViewItemComparer
    Dim index_listViewItemSorter As gplib.ListViewItemComparer
    Dim column_listViewItemSorter As gplib.ListViewItemComparer
    Dim data_listViewItemSorter As gplib.ListViewItemComparer
    ''' <summary>
    ''' frm_init must run before set_scrnitem and before Shown, because it stores the control that
    ''' Shown later focuses.
    ''' </summary>
    Private Sub Frmデータ構造参照_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frm_init()
        set_scrnitem()
    End Sub

    Private Sub Frmデータ構造参照_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' KeyPreview lets the form's KeyDown see Enter before the focused control handles it.
        Me.KeyPreview = True
        Me.ActiveControl = m_status.firstitem
    End Sub
    Private Sub Frmデータ構造参照_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        '*************************************************************************************
        '機能：リターンキーでタブ移動　プロパティでタブストップをFalseにしておくこと
        '引数：sender  - 呼び出し元コントロールへの参照
        '　　：e       - イベントのデータ
        '戻値：なし
        '*************************************************************************************
        Dim ret As Boolean
        Dim tabchk As Boolean = False
        ' Enter acts like Tab except in a multiline TextBox or a RichTextBox, where it must still
        ' insert a line break.
        If e.KeyCode = Keys.Enter Then
            If TypeOf Me.ActiveControl Is TextBox Then
                If DirectCast(Me.ActiveControl, TextBox).Multiline = True Then
                    tabchk = False
                Else
                    tabchk = True
                End If
            ElseIf TypeOf Me.ActiveControl Is RichTextBox Then
                tabchk = False
            Else
                tabchk = True
            End If
        Else
            tabchk = False
        End If
        If tabchk = True Then
            ' Only tab-stop controls are visited, nested containers are searched, and wrap is
            ' False, so Enter on the last control in tab order leaves the focus where it is.
            ret = Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
        End If
    End Sub
    Private Sub frm_init()
        ' The Shown handler and the clear button both return the focus to this control.
        m_status.firstitem = database 'タブインデックスが１の項目にフォーカスを設定
        '======
        table_list_sortpreset()
        index_list_sortpreset()
        column_list_sortpreset()
        data_list_sortpreset()
    End Sub
    Private Sub table_list_sortpreset()
        ' A fresh comparer is built each time the list is refilled, so the column the user last
        ' sorted by is dropped. The first column is compared as an integer and the rest as
        ' strings; the mode array covers the NO column plus six others.
        table_listViewItemSorter = Nothing
        table_listViewItemSorter = New gplib.ListViewItemComparer()
        table_listViewItemSorter.ColumnModes = New ComparerMode() {ComparerMode.Integer, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        table_list.ListViewItemSorter = table_listViewItemSorter
    End Sub
    Private Sub index_list_sortpreset()
        ' The index list uses the same layout as the table list: an integer NO column followed by
        ' six string columns.
        index_listViewItemSorter = Nothing
        index_listViewItemSorter = New gplib.ListViewItemComparer()
        index_listViewItemSorter.ColumnModes = New ComparerMode() {
            ComparerMode.Integer, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        index_list.ListViewItemSorter = index_listViewItemSorter
    End Sub
    Private Sub column_list_sortpreset()
        ' Thirteen modes are given here: the integer NO column first, then string columns.
        column_listViewItemSorter = Nothing
        column_listViewItemSorter = New gplib.ListViewItemComparer()
        column_listViewItemSorter.ColumnModes = New ComparerMode() {ComparerMode.Integer, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        column_list.ListViewItemSorter = column_listViewItemSorter
    End Sub
    Private Sub data_list_sortpreset()
        ' The first mode is Integer for the NO column and the remaining 100 are String. The data
        ' list is rebuilt with a NO column plus one column per returned field.
        data_listViewItemSorter = Nothing
        data_listViewItemSorter = New gplib.ListViewItemComparer()
        data_listViewItemSorter.ColumnModes = New ComparerMode() {ComparerMode.Integer,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        data_list.ListViewItemSorter = data_listViewItemSorter
    End Sub
    Private Sub set_scrnitem()
        'データベース設定
        Disp_DBdef()
        ' Connection fields are drawn first, then the row mode, WHERE text, file path and button
        ' states taken from m_data.
        Disp_data_conditions()
    End Sub
    Private Sub Disp_DBdef()
        ' Every connection control is refreshed from m_DB, so a field changed in one handler shows
        ' any connection string it regenerated.
        database.Text = m_DB.database
        odbc_driver.Text = m_DB.odbc_driver
        DBsource.Text = m_DB.DBsource
        server_name.Text = m_DB.server_name
        database_name.Text = m_DB.database_name
        userID.Text = m_DB.userID
        password.Text = m_DB.password
        connectstr.Text = m_DB.connectstr
        chb_edit.Checked = m_DB.chb_edit
        ' The database code decides which inputs apply. Only code A enables file dropping on
        ' DBsource, matching the check in DBsource_DragEnter. The S, M and P branches leave
        ' AllowDrop as it was, but DBsource is disabled there.
        If database.Text = "A" Then
            odbc_driver.Enabled = False
            DBsource.Enabled = True
            DBsource.AllowDrop = True
            server_name.Enabled = False
            database_name.Enabled = False
        ElseIf database.Text = "S" Then
            odbc_driver.Enabled = False
            DBsource.Enabled = False
            server_name.Enabled = True
            database_name.Enabled = True
        ElseIf database.Text = "O" Then
            odbc_driver.Enabled = True
            DBsource.Enabled = True
            DBsource.AllowDrop = False
            server_name.Enabled = False
            database_name.Enabled = False
        ElseIf database.Text = "M" Then
            odbc_driver.Enabled = True
            DBsource.Enabled = False
            server_name.Enabled = True
            database_name.Enabled = True
        ElseIf database.Text = "P" Then
            odbc_driver.Enabled = True
            DBsource.Enabled = False
            server_name.Enabled = True
            database_name.Enabled = True
        Else
            odbc_driver.Enabled = True
            DBsource.Enabled = True
            DBsource.AllowDrop = False
            server_name.Enabled = True
            database_name.Enabled = True
        End If
        ' The connection string box can be typed into only in manual edit mode; otherwise it just
        ' shows the string built from the fields.
        If chb_edit.Checked Then
            connectstr.Enabled = True
        Else
            connectstr.Enabled = False
        End If
        mainmsg_lab.Text = gplib.gpbase.gr_message
    End Sub

    Private Sub btn_manual_Click(sender As Object, e As EventArgs) Handles btn_manual.Click
        ' Opens the manual at man_path\prog_name.odt through its file association. Process.Start
        ' throws when the file or the association is missing. Mono opens no document itself, so
        ' there xdg-open finds the program for it.
        Dim filepath As String = gplib.gpbase.man_path & "\" & gplib.gpbase.prog_name & ".odt"
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", """" & filepath.Replace("\", "/") & """")
        Else
            System.Diagnostics.Process.Start(filepath)
        End If
    End Sub

    Private Sub main_tab_Selected(sender As Object, e As TabControlEventArgs) Handles main_tab.Selected
        ' The indexes match the tab page order, 0 for settings through 9 for data, so each tab
        ' hands the focus to its main control; reordering the tabs means updating this chain.
        If main_tab.SelectedIndex = 0 Then
            database.Focus()
        ElseIf main_tab.SelectedIndex = 1 Then
            table_list.Focus()
        ElseIf main_tab.SelectedIndex = 2 Then
            index_list.Focus()
        ElseIf main_tab.SelectedIndex = 3 Then
            column_list.Focus()
        ElseIf main_tab.SelectedIndex = 4 Then
            structure_str.Focus()
        ElseIf main_tab.SelectedIndex = 5 Then
            SQLCREATE.Focus()
        ElseIf main_tab.SelectedIndex = 6 Then
            SQLINSERT.Focus()
        ElseIf main_tab.SelectedIndex = 7 Then
            SQLUPDATE.Focus()
        ElseIf main_tab.SelectedIndex = 8 Then
            SQLSELECT.Focus()
        ElseIf main_tab.SelectedIndex = 9 Then
            data_list.Focus()
        End If
    End Sub
    Private Sub database_GotFocus(sender As Object, e As EventArgs) Handles database.GotFocus
        ' curitem and preitem in m_status record the control that holds the focus now and the one
        ' that held it last.
        m_status.curitem = database
    End Sub

    Private Sub database_Validating(sender As Object, e As CancelEventArgs) Handles database.Validating
        ' Comparing with m_DB means tabbing through an unchanged field neither rebuilds the
        ' connection string nor redraws the form. Redrawing here also re-applies the enabled rules
        ' for the new code.
        If database.Text <> m_DB.database Then
            m_DB.database = database.Text
            If chb_edit.Checked = False Then m_DB.Set_connectstr()
            Disp_DBdef()
        End If
    End Sub

    Private Sub database_LostFocus(sender As Object, e As EventArgs) Handles database.LostFocus
        m_status.preitem = database
    End Sub

    Private Sub odbc_driver_GotFocus(sender As Object, e As EventArgs) Handles odbc_driver.GotFocus
        m_status.curitem = odbc_driver
    End Sub

    Private Sub odbc_driver_Validating(sender As Object, e As CancelEventArgs) Handles odbc_driver.Validating
        ' Each connection field repeats this pattern: store the value, rebuild the connection
        ' string unless manual edit mode is on, then redraw.
        If odbc_driver.Text <> m_DB.odbc_driver Then
            m_DB.odbc_driver = odbc_driver.Text
            If chb_edit.Checked = False Then m_DB.Set_connectstr()
            Disp_DBdef()
        End If
    End Sub

    Private Sub odbc_driver_LostFocus(sender As Object, e As EventArgs) Handles odbc_driver.LostFocus
        m_status.preitem = odbc_driver
    End Sub
    Private Sub DBsource_GotFocus(sender As Object, e As EventArgs) Handles DBsource.GotFocus
        m_status.curitem = DBsource
    End Sub
    Private Sub DBsource_DragEnter(sender As Object, e As DragEventArgs) Handles DBsource.DragEnter
        '*********************************************
        'ドラッグ＆ドロップイベント
        '*********************************************
        If database.Text = "A" Then
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                'ドラッグ されているデータがファイル(FileDrop形式)
                '     か調べる
                'Copyとする
                e.Effect = DragDropEffects.Copy
            Else
                'ファイル以外は受け付けない
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
    Private Sub DBsource_DragDrop(sender As Object, e As DragEventArgs) Handles DBsource.DragDrop
        ' GetData returns the dropped paths as an array; only the first is used when several files
        ' are dropped.
        DBsource.Text = e.Data.GetData(DataFormats.FileDrop)(0).ToString()
        If DBsource.Text <> m_DB.DBsource Then
            m_DB.DBsource = DBsource.Text
            If chb_edit.Checked = False Then m_DB.Set_connectstr()
            Disp_DBdef()
        End If
    End Sub
    Private Sub DBsource_Validating(sender As Object, e As CancelEventArgs) Handles DBsource.Validating
        ' Same store, rebuild and redraw sequence as the other connection fields, for a path typed
        ' by hand.
        If DBsource.Text <> m_DB.DBsource Then
            m_DB.DBsource = DBsource.Text
            If chb_edit.Checked = False Then m_DB.Set_connectstr()
            Disp_DBdef()
        End If
    End Sub

    Private Sub DBsource_LostFocus(sender As Object, e As EventArgs) Handles DBsource.LostFocus
        m_status.preitem = DBsource
    End Sub

    Private Sub server_name_GotFocus(sender As Object, e As EventArgs) Handles server_name.GotFocus
        m_status.curitem = server_name
    End Sub

    Private Sub server_name_Validating(sender As Object, e As CancelEventArgs) Handles server_name.Validating
        ' Same store, rebuild and redraw sequence as the other connection fields.
        If server_name.Text <> m_DB.server_name Then
            m_DB.server_name = server_name.Text
            If chb_edit.Checked = False Then m_DB.Set_connectstr()
            Disp_DBdef()
        End If
    End Sub

    Private Sub server_name_LostFocus(sender As Object, e As EventArgs) Handles server_name.LostFocus
        m_status.preitem = server_name
    End Sub
    '*******************************************************************************
    Private Sub database_name_GotFocus(sender As Object, e As EventArgs) Handles database_name.GotFocus
        m_status.curitem = database_name
    End Sub
    Private Sub database_name_Validating(sender As Object, e As CancelEventArgs) Handles database_name.Validating
        ' Same store, rebuild and redraw sequence as the other connection fields.
        If database_name.Text <> m_DB.database_name Then
            m_DB.database_name = database_name.Text
            If chb_edit.Checked = False Then m_DB.Set_connectstr()
            Disp_DBdef()
        End If
    End Sub
    Private Sub database_name_LostFocus(sender As Object, e As EventArgs) Handles database_name.LostFocus
        m_status.preitem = database_name
    End Sub

    Private Sub userID_GotFocus(sender As Object, e As EventArgs) Handles userID.GotFocus
        m_status.curitem = userID
    End Sub

    Private Sub userID_Validating(sender As Object, e As CancelEventArgs) Handles userID.Validating
        ' Same store, rebuild and redraw sequence as the other connection fields.
        If userID.Text <> m_DB.userID Then
            m_DB.userID = userID.Text
            If chb_edit.Checked = False Then m_DB.Set_connectstr()
            Disp_DBdef()
        End If
    End Sub

    Private Sub userID_LostFocus(sender As Object, e As EventArgs) Handles userID.LostFocus
        m_status.preitem = userID
    End Sub

    Private Sub password_GotFocus(sender As Object, e As EventArgs) Handles password.GotFocus
        m_status.curitem = password
    End Sub

    Private Sub password_Validating(sender As Object, e As CancelEventArgs) Handles password.Validating
        ' Same store, rebuild and redraw sequence as the other connection fields.
        If password.Text <> m_DB.password Then
            m_DB.password = password.Text
            If chb_edit.Checked = False Then m_DB.Set_connectstr()
            Disp_DBdef()
        End If
    End Sub

    Private Sub password_LostFocus(sender As Object, e As EventArgs) Handles password.LostFocus
        m_status.preitem = password
    End Sub

    Private Sub connectstr_Validating(sender As Object, e As CancelEventArgs) Handles connectstr.Validating
        ' Only editable in edit mode, where the hand-typed string is kept as it is.
        If connectstr.Text <> m_DB.connectstr Then
            ' No Set_connectstr call is made here, because that would overwrite the text just
            ' typed.
            m_DB.connectstr = connectstr.Text
            Disp_DBdef()
        End If
    End Sub

    Private Sub chb_edit_CheckedChanged(sender As Object, e As EventArgs) Handles chb_edit.CheckedChanged
        ' Toggling only redraws and does not call Set_connectstr. After edit mode is switched off,
        ' a hand-typed string stays in place until the next connection field changes.
        If chb_edit.Checked <> m_DB.chb_edit Then
            m_DB.chb_edit = chb_edit.Checked
            Disp_DBdef()
        End If
    End Sub

    Private Sub btn_clear_Click(sender As Object, e As EventArgs) Handles btn_clear.Click
        ' Both Init calls run before any display step, so every list and text box is redrawn from
        ' the reset state. Tab 9's title goes back to its placeholder because no table is selected
        ' anymore.
        Init_database()
        Init_table()
        '=== 表示 ===
        Disp_DBdef()
        Disp_tables()
        Disp_indexes()
        Disp_columns()
        Disp_SQLstr()
        Disp_data_conditions()
        Disp_data()
        main_tab.TabPages.Item(9).Text = "*****Data*****"
        Me.ActiveControl = m_status.firstitem
    End Sub

    Private Sub btn_connect_Click(sender As Object, e As EventArgs) Handles btn_connect.Click
        ' On success the view moves to the table list on tab 1. On failure m_mainmsg is shown and
        ' the settings tab stays in front so the inputs can be corrected.
        Dim ret As Boolean = DB_connect()
        If ret = True Then
            Disp_tables()
            Disp_indexes()
            Disp_columns()
            Disp_SQLstr()
            Disp_data_conditions()
            Disp_data()
            main_tab.TabPages.Item(9).Text = "*****Data*****"
            main_tab.SelectedIndex = 1
        Else
            mainmsg_lab.Text = m_mainmsg
            main_tab.SelectedIndex = 0
        End If
    End Sub

    Private Sub table_list_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles table_list.ColumnClick
        ' Sort reorders the rows with the comparer that is already attached, now keyed on the
        ' clicked column.
        table_listViewItemSorter.Column = e.Column
        table_list.Sort()
    End Sub

    Private Sub table_list_SelectedIndexChanged(sender As Object, e As EventArgs) Handles table_list.SelectedIndexChanged
        ' SubItems(3) is the table name, following the order Disp_tables adds them: NO, catalog,
        ' schema, name. When the selection becomes empty, m_tablename keeps its last value, so the
        ' refresh below still uses the previous table.
        If table_list.SelectedItems.Count > 0 Then
            Dim selectitem As ListViewItem = table_list.SelectedItems(0)
            m_tablename = selectitem.SubItems(3).Text
            main_tab.TabPages.Item(9).Text = m_tablename
            set_table_def()
        Else
            main_tab.TabPages.Item(9).Text = "*****Data*****"
        End If
        Disp_indexes()
        Disp_columns()
        Disp_SQLstr()
        ' m_data.Init clears the previous table's data conditions. The default file path is then
        ' cur_path plus the table name, for example cur_path\ORDERS.csv.
        m_data.Init()
        m_data.Filepath = gplib.gpbase.cur_path & "\" & m_tablename & ".csv"
        Disp_data()
        Disp_data_conditions()
        '--------
        mainmsg_lab.Text = gplib.gpbase.gr_message
        ' The view jumps to the data tab only when a table is actually selected.
        If table_list.SelectedItems.Count > 0 Then
            main_tab.SelectedIndex = 9
        End If

    End Sub

    Private Sub index_list_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles index_list.ColumnClick
        index_listViewItemSorter.Column = e.Column
        index_list.Sort()
    End Sub

    Private Sub column_list_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles column_list.ColumnClick
        column_listViewItemSorter.Column = e.Column
        column_list.Sort()
    End Sub
    Private Sub data_list_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles data_list.ColumnClick
        data_listViewItemSorter.Column = e.Column
        data_list.Sort()
    End Sub
    Private Sub list_VisibleChanged(sender As Object, e As EventArgs) Handles table_list.VisibleChanged, index_list.VisibleChanged, column_list.VisibleChanged, data_list.VisibleChanged
        ' Mono leaves the header of a list filled while its tab was hidden behind the rows; a header style change lays it out again.
        Dim list As ListView = DirectCast(sender, ListView)
        If list.Visible AndAlso Environment.OSVersion.Platform = PlatformID.Unix Then
            list.HeaderStyle = ColumnHeaderStyle.None
            list.HeaderStyle = ColumnHeaderStyle.Clickable
        End If
    End Sub
    Private Sub rbtn_top100_Click(sender As Object, e As EventArgs) Handles rbtn_top100.Click
        ' Click also fires on a button that is already checked, so the comparison with m_data
        ' skips work when nothing changed.
        If m_data.rbtn_top100 <> rbtn_top100.Checked Then
            m_data.rbtn_top100 = rbtn_top100.Checked
            ' Resetting the counter and the CSV flag disables delete until a new search and CSV
            ' output have been done under the new mode.
            m_data.data_counter = 0     '該当データ数リセット
            m_data.CSV_output = False   'ＣＳＶ出力フラグをリセット
            '
            If m_data.rbtn_top100 Then
                m_data.rbtn_selectall = False
            Else
                m_data.rbtn_selectall = True
            End If
            '-----
            Disp_data_conditions()
        End If
    End Sub
    Private Sub rbtn_selectall_Click(sender As Object, e As EventArgs) Handles rbtn_selectall.Click
        ' Mirror of rbtn_top100_Click, with the roles of the two flags swapped.
        If m_data.rbtn_selectall <> rbtn_selectall.Checked Then
            m_data.rbtn_selectall = rbtn_selectall.Checked
            m_data.data_counter = 0     '該当データ数リセット
            m_data.CSV_output = False   'ＣＳＶ出力フラグをリセット
            '
            If m_data.rbtn_selectall Then
                m_data.rbtn_top100 = False
            Else
                m_data.rbtn_top100 = True
            End If
            '-----
            Disp_data_conditions()
        End If
    End Sub
    Private Sub SQLWHERE_GotFocus(sender As Object, e As EventArgs) Handles SQLWHERE.GotFocus
        m_status.curitem = SQLWHERE
    End Sub
    Private Sub SQLWHERE_Validating(sender As Object, e As CancelEventArgs) Handles SQLWHERE.Validating
        ' Storing the text in m_data keeps it when Disp_data_conditions rewrites the text box.
        If SQLWHERE.Text <> m_data.SQLWHERE Then
            m_data.SQLWHERE = SQLWHERE.Text
            m_data.data_counter = 0     '該当データ数リセット
            m_data.CSV_output = False   'ＣＳＶ出力フラグをリセット

            Disp_data_conditions()
        End If
    End Sub
    Private Sub SQLWHERE_TextChanged(sender As Object, e As EventArgs) Handles SQLWHERE.TextChanged
        ' Any edit to the WHERE text, even before it validates, invalidates the previous search
        ' result, so delete stays disabled until Search runs again.
        m_data.data_counter = 0     '該当データ数リセット
        m_data.CSV_output = False   'ＣＳＶ出力フラグをリセット
    End Sub

    Private Sub SQLWHERE_LostFocus(sender As Object, e As EventArgs) Handles SQLWHERE.LostFocus
        m_status.preitem = SQLWHERE
    End Sub
    Private Sub btn_検索_Click(sender As Object, e As EventArgs) Handles btn_検索.Click
        ' Disp_data runs first so that Disp_data_conditions sees the new row count when it decides
        ' which buttons to enable.
        m_data.CSV_output = False   'ＣＳＶ出力フラグをリセット
        Disp_data()
        Disp_data_conditions()
        mainmsg_lab.Text = gplib.gpbase.gr_message
    End Sub

    Private Sub FilePath_GotFocus(sender As Object, e As EventArgs) Handles FilePath.GotFocus
        m_status.curitem = FilePath
    End Sub
    Private Sub FilePath_DragEnter(sender As Object, e As DragEventArgs) Handles FilePath.DragEnter
        '*********************************************
        'ドラッグ＆ドロップイベント
        '*********************************************
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ドラッグ されているデータがファイル(FileDrop形式)
            '     か調べる
            'Copyとする
            e.Effect = DragDropEffects.Copy
        Else
            'ファイル以外は受け付けない
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub FilePath_DragDrop(sender As Object, e As DragEventArgs) Handles FilePath.DragDrop
        FilePath.Text = e.Data.GetData(DataFormats.FileDrop)(0).ToString()
        ' A dropped or typed path is only stored; no file is read or written until a CSV button is
        ' used.
        If FilePath.Text <> m_data.Filepath Then
            m_data.Filepath = FilePath.Text
            Disp_data_conditions()
        End If
    End Sub
    Private Sub FilePath_Validating(sender As Object, e As CancelEventArgs) Handles FilePath.Validating
        If FilePath.Text <> m_data.Filepath Then
            m_data.Filepath = FilePath.Text
            Disp_data_conditions()
        End If
    End Sub

    Private Sub FilePath_LostFocus(sender As Object, e As EventArgs) Handles FilePath.LostFocus
        m_status.preitem = FilePath
    End Sub

    Private Sub btn_CSV出力_Click(sender As Object, e As EventArgs) Handles btn_CSV出力.Click
        Dim dlg As New SaveFileDialog()
        ' The dialog suggests the table name with a .csv extension as the file name.
        dlg.InitialDirectory = FilePath.Text
        dlg.FileName = m_tablename & ".csv"
        dlg.Filter = "CSVファイル|*.csv|すべてのファイル|*.*"

        If dlg.ShowDialog() = DialogResult.OK Then
            ' The chosen path replaces the stored one before csvtextoutput runs.
            m_data.Filepath = dlg.FileName
            FilePath.Text = m_data.Filepath
            csvtextoutput()
            Disp_data_conditions()
        End If
    End Sub

    Private Sub btn_CSV入力_Click(sender As Object, e As EventArgs) Handles btn_CSV入力.Click
        Dim dlg As New OpenFileDialog()
        dlg.InitialDirectory = FilePath.Text
        dlg.FileName = m_tablename & ".csv"
        dlg.Filter = "CSVファイル|*.csv|すべてのファイル|*.*"

        If dlg.ShowDialog() = DialogResult.OK Then
            m_data.Filepath = dlg.FileName
            FilePath.Text = m_data.Filepath
            ' The conditions are redrawn before csvtextinput runs so the path box shows the chosen
            ' file. Disp_data then reloads the rows the import may have changed.
            Disp_data_conditions()
            csvtextinput()      'ＣＳＶ入力実行（ファイルからテーブル）
            Disp_data()
        End If
    End Sub

    Private Sub btn_削除_Click(sender As Object, e As EventArgs) Handles btn_削除.Click
        ' Rows are deleted only after a Yes answer, and the data list is reloaded afterwards.
        If MsgBox("本当に削除しますか？", vbYesNo) = MsgBoxResult.Yes Then
            Call tabledatadelete()
            Disp_data()
        End If
    End Sub

    Private Sub Disp_data_conditions()
        rbtn_top100.Checked = m_data.rbtn_top100
        rbtn_selectall.Checked = m_data.rbtn_selectall
        SQLWHERE.Text = m_data.SQLWHERE
        FilePath.Text = m_data.Filepath
        ' With no table selected, every data action except Search is disabled.
        If m_tablename <> "" Then
            rbtn_top100.Enabled = True
            rbtn_selectall.Enabled = True
            ' Delete needs all-rows mode, a non-empty WHERE, at least one row found and the CSV
            ' flag set. For example, all-rows mode with WHERE "A=1", 12 rows found and the flag
            ' False keeps delete disabled.
            If (m_data.rbtn_selectall = True) And (m_data.SQLWHERE <> "") And (m_data.data_counter > 0) And (m_data.CSV_output = True) Then
                btn_削除.Enabled = True
            Else
                btn_削除.Enabled = False
            End If
            ' And binds tighter than Or, so this reads as (all-rows mode and count > 0) or
            ' (top-100 mode and count <= 100). In top-100 mode a count of 0 still enables CSV
            ' output, while all-rows mode with 0 rows does not.
            If (m_data.rbtn_selectall = True) And (m_data.data_counter > 0) Or
               (m_data.rbtn_top100 = True) And (m_data.data_counter <= 100) Then
                btn_CSV出力.Enabled = True
            Else
                btn_CSV出力.Enabled = False
            End If
            If m_tablename <> "" Then
                btn_CSV入力.Enabled = True
            Else
                btn_CSV入力.Enabled = False
            End If
        Else
            rbtn_top100.Enabled = False
            rbtn_selectall.Enabled = False
            btn_削除.Enabled = False
            btn_CSV出力.Enabled = False
            btn_CSV入力.Enabled = False
        End If
        btn_検索.Enabled = True
    End Sub
    Private Sub btn_終了_Click(sender As Object, e As EventArgs) Handles btn_終了.Click
        '------------
        Me.Close()
    End Sub
    Private Sub Disp_tables()
        Dim db_table As DB_table
        table_list.Items.Clear()
        ' The list is rebuilt from m_table in its stored order, and the comparer is reset with it.
        table_list_sortpreset()
        If m_table.Count > 0 Then
            For i = 0 To m_table.Count - 1
                db_table = m_table.Item(i)
                ' Zero padding keeps text order equal to numeric order: 42 becomes "00042", and a
                ' line count of 42 becomes "00000042" in a column that is compared as a string.
                table_list.Items.Add(db_table.T_NO.ToString("D5"))
                table_list.Items(i).SubItems.Add(db_table.T_TABLE_CAT)
                table_list.Items(i).SubItems.Add(db_table.T_TABLE_SCHEM)
                table_list.Items(i).SubItems.Add(db_table.T_TABLE_NAME)
                table_list.Items(i).SubItems.Add(db_table.T_TABLE_TYPE)
                table_list.Items(i).SubItems.Add(db_table.T_REMARKS)
                table_list.Items(i).SubItems.Add(db_table.T_linecounts.ToString("00000000"))
            Next
        End If
    End Sub
    Private Sub Disp_indexes()
        Dim db_index As DB_index
        index_list.Items.Clear()
        index_list_sortpreset()
        If m_index.Count > 0 Then
            For i = 0 To m_index.Count - 1
                db_index = m_index.Item(i)
                index_list.Items.Add(db_index.I_NO.ToString("D5"))
                ' A non-unique value of 0 marks the unique-index rows that set_whereorderby sorts
                ' the data by.
                index_list.Items(i).SubItems.Add(db_index.I_NON_UNIQUE.ToString())
                index_list.Items(i).SubItems.Add(db_index.I_INDEX_QUALIFIER)
                index_list.Items(i).SubItems.Add(db_index.I_TYPE.ToString())
                index_list.Items(i).SubItems.Add(db_index.I_ORDINAL_POSITION.ToString())
                index_list.Items(i).SubItems.Add(db_index.I_COLUMN_NAME)
                index_list.Items(i).SubItems.Add(db_index.I_ASC_OR_DESC)
            Next
        End If
    End Sub
    Private Sub Disp_columns()
        Dim db_column As DB_column
        column_list.Items.Clear()
        column_list_sortpreset()
        If m_column.Count > 0 Then
            For i = 0 To m_column.Count - 1
                db_column = m_column.Item(i)
                ' Rows are added in m_column order, and the padded NO keeps that order when sorted
                ' as text.
                column_list.Items.Add(db_column.C_NO.ToString("D5"))
                column_list.Items(i).SubItems.Add(db_column.C_COLUMN_NAME)
                column_list.Items(i).SubItems.Add(db_column.C_DATA_TYPE.ToString())
                column_list.Items(i).SubItems.Add(db_column.C_TYPE_NAME)
                column_list.Items(i).SubItems.Add(db_column.C_COLUMN_SIZE.ToString())
                column_list.Items(i).SubItems.Add(db_column.C_BUFFER_LENGTH.ToString())
                column_list.Items(i).SubItems.Add(db_column.C_DECIMAL_DIGITS.ToString())
                column_list.Items(i).SubItems.Add(db_column.C_NUM_PREC_RADIX.ToString())
                column_list.Items(i).SubItems.Add(db_column.C_FRAMEWORK_TYPE)
                column_list.Items(i).SubItems.Add(db_column.C_NULLABLE.ToString())
                column_list.Items(i).SubItems.Add(db_column.C_REMARKS)
                column_list.Items(i).SubItems.Add(db_column.C_COLUMN_DEF)
                column_list.Items(i).SubItems.Add(db_column.C_SQL_DATA_TYPE.ToString())
                column_list.Items(i).SubItems.Add(db_column.C_ORDINAL_POSITION.ToString())
                column_list.Items(i).SubItems.Add(db_column.C_IS_NULLABLE)
            Next
        End If
    End Sub
    Private Sub Disp_SQLstr()
        ' These texts come from module variables; this form only displays and copies them.
        structure_str.Text = m_structurestr
        SQLCREATE.Text = m_SQLCREATE
        SQLINSERT.Text = m_SQLINSERT
        SQLUPDATE.Text = m_SQLUPDATE
        SQLSELECT.Text = m_SQLSELECT
    End Sub
    Private Sub Disp_data()
        ' Columns and rows are both cleared because the column set depends on the fields the query
        ' returns.
        data_list.Columns.Clear()
        data_list.Items.Clear()
        data_list_sortpreset()
        If m_tablename <> "" Then
            Dim db_column As DB_column
            Dim db_type As DBd_type
            ' The connection is opened per query with the current connection string and closed
            ' after the rows are read.
            If DBopen(m_dbcn, m_DB.connectstr, False, "") Then
                Dim sqlstr As String
                ' The radio button, not m_data, picks between TOP 100 and all rows; the table name
                ' is wrapped in brackets.
                If rbtn_top100.Checked Then
                    sqlstr = "SELECT TOP 100 * FROM [" & m_tablename & "]" & set_whereorderby(m_tablename)
                Else
                    sqlstr = "SELECT * FROM [" & m_tablename & "]" & set_whereorderby(m_tablename)
                End If
                Dim dbdr As OdbcDataReader = DBread(m_dbcn, sqlstr, False)
                If dbdr IsNot Nothing Then
                    ' Column 0 holds a 1-based row number, and one column follows for each
                    ' returned field.
                    data_list.Columns.Add("NO.", 60, HorizontalAlignment.Left)
                    If dbdr.FieldCount > 0 Then
                        For i = 0 To dbdr.FieldCount - 1
                            data_list.Columns.Add(dbdr.GetName(i), 80, HorizontalAlignment.Left)
                        Next
                    End If
                    Dim line_count As Integer = 0
                    Dim str As String
                    Do While dbdr.Read
                        data_list.Items.Add((line_count + 1).ToString("D5"))
                        For i = 0 To dbdr.FieldCount - 1
                            ' Each cell looks up the column definition by field name and maps its
                            ' type name for the current database code. Binary-class values are
                            ' replaced by a fixed placeholder text.
                            db_column = get_column(dbdr.GetName(i))
                            db_type = get_DBd_type(m_DB.database, db_column.C_TYPE_NAME)
                            ' A database null is shown as the text Null, so it can be told apart
                            ' from an empty string.
                            If IsDBNull(dbdr.GetValue(i)) Then
                                str = "Null"
                            Else
                                If db_type.type_class = w_class.bin Then
                                    str = "表示不可"
                                Else
                                    str = dbdr.GetValue(i).ToString()
                                End If
                            End If
                            data_list.Items(line_count).SubItems.Add(str)
                        Next
                        line_count = line_count + 1
                    Loop
                    dbdr.Close()
                End If
            End If
            m_dbcn.Close()
            ' The row count, at most 100 in top-100 mode, becomes the counter that
            ' Disp_data_conditions checks to enable delete and CSV output.
            m_data.data_counter = data_list.Items.Count     '該当データ数セット
        End If
    End Sub
    Private Function set_whereorderby(tablename As String) As String
        Dim ret As String
        Dim db_index As DB_index
        Dim idxitem As Integer
        Dim idxchk As Boolean = False
        ' The WHERE clause is taken from the text box as typed, not from m_data.SQLWHERE.
        If SQLWHERE.Text <> "" Then
            ret = " WHERE " & SQLWHERE.Text
        Else
            ret = ""
        End If
        ' Every index row with I_NON_UNIQUE = 0 adds its column, in m_index order. For example,
        ' rows ID (0), NAME (1) and CODE (0) with WHERE "A=1" give " WHERE A=1 ORDER BY
        ' [ID],[CODE]"; if there is no such row, no ORDER BY is added.
        If m_index.Count > 0 Then
            idxitem = 0
            For i = 0 To m_index.Count - 1
                db_index = m_index.Item(i)
                If db_index.I_NON_UNIQUE = 0 Then
                    If idxchk = False Then
                        ret = ret & " ORDER BY "
                    End If
                    If idxitem > 0 Then
                        ret = ret & ","
                    End If
                    ret = ret & "[" & db_index.I_COLUMN_NAME & "]"
                    idxitem = idxitem + 1
                    idxchk = True
                End If
            Next
        End If
        Return ret
    End Function

    Private Sub btn_structurecopy_Click(sender As Object, e As EventArgs) Handles btn_structurecopy.Click
        ' Clipboard.SetText throws on an empty string, so an empty text box copies nothing.
        If structure_str.Text <> "" Then
            Clipboard.SetText(structure_str.Text)
        End If
    End Sub

    Private Sub btn_sqlcreatecopy_Click(sender As Object, e As EventArgs) Handles btn_sqlcreatecopy.Click
        ' Skipped when empty for the same reason as the structure copy.
        If SQLCREATE.Text <> "" Then
            Clipboard.SetText(SQLCREATE.Text)
        End If
    End Sub

    Private Sub btn_sqlinsertcopy_Click(sender As Object, e As EventArgs) Handles btn_sqlinsertcopy.Click
        ' Skipped when empty for the same reason as the structure copy.
        If SQLINSERT.Text <> "" Then
            Clipboard.SetText(SQLINSERT.Text)
        End If
    End Sub

    Private Sub btn_sqlupdatecopy_Click(sender As Object, e As EventArgs) Handles btn_sqlupdatecopy.Click
        ' Skipped when empty for the same reason as the structure copy.
        If SQLUPDATE.Text <> "" Then
            Clipboard.SetText(SQLUPDATE.Text)
        End If
    End Sub

    Private Sub btn_sqlselectcopy_Click(sender As Object, e As EventArgs) Handles btn_sqlselectcopy.Click
        ' Skipped when empty for the same reason as the structure copy.
        If SQLSELECT.Text <> "" Then
            Clipboard.SetText(SQLSELECT.Text)
        End If
    End Sub

End Class
