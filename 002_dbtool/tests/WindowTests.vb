Imports System.IO
Imports dbtool.Modデータ構造参照
Imports Xunit

Public Class WindowTests
    Inherits WindowTest

    <Fact>
    Public Sub Copy_to_Clipbord_puts_each_tabs_text_on_the_clipboard()
        Dim form = Connected(NewFolder())
        SelectTable("ORDERS")
        ' Handler names and the text boxes on the next line are paired by index, so their orders
        ' must match.
        Dim buttons As String() = {"btn_structurecopy_Click", "btn_sqlcreatecopy_Click", "btn_sqlinsertcopy_Click", "btn_sqlupdatecopy_Click", "btn_sqlselectcopy_Click"}
        Dim texts As TextBox() = {form.structure_str, form.SQLCREATE, form.SQLINSERT, form.SQLUPDATE, form.SQLSELECT}
        For i As Integer = 0 To buttons.Length - 1
            Click(buttons(i))
            ' Each click is checked right away, so every handler is compared with its own tab's
            ' text rather than whatever the last click left.
            Assert.Equal(texts(i).Text, Clipboard.GetText())
        Next
    End Sub

    <Fact>
    Public Sub Manual_opens_dbtool_odt_from_the_manual_folder_beside_prgbin()
        ' A stand-in xdg-open on the PATH writes down the file it was asked to open.
        Dim bin As String = NewFolder()
        Dim opened As String = IO.Path.Combine(bin, "opened")
        ' The script writes its first argument, with no trailing newline, into the file "opened",
        ' so the read below can compare the path exactly.
        File.WriteAllText(IO.Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(bin, "xdg-open")).WaitForExit()
        Dim search As String = Environment.GetEnvironmentVariable("PATH")
        ' Putting bin first makes this script win over any real xdg-open later on PATH.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & search)
        Try
            Start(IO.Path.Combine(RepoRoot(), "prgbin"))
            Click("btn_manual_Click")
            Dim waited As Integer = 0
            ' The open may finish after the click returns, so this polls every 100 ms and gives up
            ' after 101 sleeps, about ten seconds.
            Do Until File.Exists(opened) OrElse waited > 100
                Threading.Thread.Sleep(100)
                waited += 1
            Loop
            Dim manual As String = IO.Path.Combine(RepoRoot(), "manual", "dbtool.odt")
            Assert.Equal(manual, File.ReadAllText(opened))
            Assert.True(File.Exists(manual))
        Finally
            ' PATH is restored even when an assertion fails, so later tests see the original
            ' search path.
            Environment.SetEnvironmentVariable("PATH", search)
        End Try
    End Sub

    <Fact>
    Public Sub Enter_moves_to_the_next_field_and_the_end_button_closes_the_window()
        Dim form = Start(NewFolder())
        Assert.Same(form.database, form.ActiveControl)
        Raise("Frmデータ構造参照_KeyDown", New KeyEventArgs(Keys.Enter))
        ' ODBC ドライバー名 is closed to code A, so Enter skips it.
        Assert.Same(form.DBsource, form.ActiveControl)
        ' A key other than Enter leaves the focus where it was.
        Raise("Frmデータ構造参照_KeyDown", New KeyEventArgs(Keys.A))
        Assert.Same(form.DBsource, form.ActiveControl)

        Click("btn_終了_Click")
        Assert.True(form.IsDisposed)
    End Sub

End Class
