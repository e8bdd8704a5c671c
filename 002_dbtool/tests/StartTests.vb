Imports dbtool.Modデータ構造参照
Imports Xunit

''' <summary>
''' Starts the program in a folder without dbtool.cnfg and checks the defaults: tab 0, code A, an
''' empty Access connection string, DBsource enabled and server_name disabled.
''' </summary>
Public Class StartTests
    Inherits WindowTest

    <Fact>
    Public Sub Without_saved_settings_the_window_opens_on_the_DataBase_tab_with_the_Access_defaults()
        Dim form = Start(NewFolder())
        Assert.Equal(0, form.main_tab.SelectedIndex)
        Assert.Equal("A", form.database.Text)
        Assert.Equal("Driver={Microsoft Access Driver (*.mdb, *.accdb)};DBQ=;UID=;PWD=;", form.connectstr.Text)
        Assert.True(form.DBsource.Enabled)
        Assert.False(form.server_name.Enabled)
    End Sub

End Class
