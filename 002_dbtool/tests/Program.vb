Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports dbtool
Imports dbtool.Modデータ構造参照
Imports Xunit

' The program keeps its state in one module, so its tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program the way Sub Main does, from a new prgbin folder, and works its window.
''' </summary>
Public Module Program

    Public Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "prgbin")
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Public Function Start(dir As String) As Frmデータ構造参照
        If mainform IsNot Nothing AndAlso Not mainform.IsDisposed Then mainform.Close()
        Standin.Prepare()
        Environment.CurrentDirectory = dir
        gplib.gpbase.start_program()
        ' The launcher names the program's domain after its exe; the test host's domain has another name.
        gplib.gpbase.prog_name = "dbtool"
        Init_data()
        mainform = New Frmデータ構造参照
        mainform.Show()
        Application.DoEvents()
        Return mainform
    End Function

    ''' <summary>Starts on a new copy of the sample database and connects to it with code A.</summary>
    Public Function Connected(dir As String) As Frmデータ構造参照
        NewSampleDatabase(dir)
        Start(dir)
        Enter(mainform.DBsource, Path.Combine(dir, "sample.db"))
        Click("btn_connect_Click")
        Return mainform
    End Function

    ''' <summary>Runs a private event handler of the window, as the event on its control does.</summary>
    Public Sub Raise(handler As String, e As EventArgs)
        GetType(Frmデータ構造参照).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mainform, {mainform, e})
        Application.DoEvents()
    End Sub

    Public Sub Click(handler As String)
        Raise(handler, EventArgs.Empty)
    End Sub

    ''' <summary>Types into a field and leaves it.</summary>
    Public Sub Enter(box As TextBox, text As String)
        box.Text = text
        Raise(box.Name & "_Validating", New CancelEventArgs())
    End Sub

    Public Function Texts(list As ListView, column As Integer) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(column).Text).ToArray()
    End Function

End Module
