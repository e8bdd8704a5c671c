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
        Environment.CurrentDirectory = dir
        gplib.gpbase.start_program()
        Init_data()
        mainform = New Frmデータ構造参照
        mainform.Show()
        Application.DoEvents()
        Return mainform
    End Function

    ''' <summary>Runs a private event handler of the window, as a click on its control does.</summary>
    Public Sub Click(handler As String)
        GetType(Frmデータ構造参照).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mainform, {mainform, EventArgs.Empty})
        Application.DoEvents()
    End Sub

End Module
