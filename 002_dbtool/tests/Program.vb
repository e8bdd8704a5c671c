Imports System.ComponentModel
Imports System.Data.Odbc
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

    Private root As String

    ''' <summary>A new prgbin folder; all of them go when the tests end.</summary>
    Public Function NewFolder() As String
        If root Is Nothing Then
            root = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Directory.Delete(root, True)
        End If
        Dim dir As String = Path.Combine(root, Guid.NewGuid().ToString("N"), "prgbin")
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

    ''' <summary>Starts on a new copy of the sample database, with these statements run on it, and connects with code A.</summary>
    Public Function Connected(dir As String, ParamArray statements() As String) As Frmデータ構造参照
        NewSampleDatabase(dir, statements)
        Start(dir)
        Enter(mainform.DBsource, Path.Combine(dir, "sample.db"))
        Click("btn_connect_Click")
        Return mainform
    End Function

    ''' <summary>Adds rows 200 down to 101 to PRODUCT, in falling key order.</summary>
    Public Sub AddRows()
        Using dbcn As New OdbcConnection(m_DB.connectstr)
            dbcn.Open()
            For id As Integer = 200 To 101 Step -1
                Using cmd As OdbcCommand = dbcn.CreateCommand()
                    cmd.CommandText = "INSERT INTO [PRODUCT] ([ID], [NAME]) VALUES (?, 'x')"
                    cmd.Parameters.AddWithValue("ID", id)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Sub SelectTable(name As String)
        mainform.table_list.Items.Cast(Of ListViewItem)().First(Function(item) item.SubItems(3).Text = name).Selected = True
        Application.DoEvents()
    End Sub

    ''' <summary>Shows a tab, as a user does before working its controls.</summary>
    Public Sub ShowTab(tab As Integer)
        mainform.main_tab.SelectedIndex = tab
        Application.DoEvents()
    End Sub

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

    Private ReadOnly pending As New Queue(Of Action(Of Form))
    Private dialogTimer As Timer
    Private seen As Form
    Private seenAt As Date

    ''' <summary>
    ''' Answers the dialogs that the window opens next, in order, each a moment after it opens:
    ''' Mono's file dialog hangs when it is closed while it still fills its file list. A dialog
    ''' with no answer left is cancelled, so that a test fails instead of waiting.
    ''' </summary>
    Public Sub Answer(ParamArray steps() As Action(Of Form))
        For Each answerStep In steps
            pending.Enqueue(answerStep)
        Next
        If dialogTimer Is Nothing Then
            dialogTimer = New Timer With {.Interval = 100}
            AddHandler dialogTimer.Tick, AddressOf AnswerDialog
            dialogTimer.Start()
        End If
    End Sub

    Private Sub AnswerDialog(sender As Object, e As EventArgs)
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
        If dialog Is Nothing Then Return
        If dialog IsNot seen Then
            seen = dialog
            seenAt = Date.Now
        ElseIf Date.Now - seenAt > TimeSpan.FromSeconds(1.5) Then
            seen = Nothing
            ' Answered from the message loop, so that this timer goes on to a dialog the answer opens.
            mainform.BeginInvoke(If(pending.Count > 0, pending.Dequeue(), Press(DialogResult.Cancel)), dialog)
        End If
    End Sub

    ''' <summary>Types a file name into the file dialog and presses its Save or Open button.</summary>
    Public Function ChooseFile(file As String) As Action(Of Form)
        Return Sub(dialog)
                   dialog.Controls.OfType(Of ComboBox)().First(Function(box) box.Text.EndsWith(".csv")).Text = file
                   CType(dialog.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    Public LastMessage As String

    ''' <summary>Reads the message box's text and presses the given button.</summary>
    Public Function Press(result As DialogResult) As Action(Of Form)
        Return Sub(dialog)
                   LastMessage = CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(dialog))
                   dialog.DialogResult = result
               End Sub
    End Function

End Module

''' <summary>Closes the window after each test, passed or failed, so that the test host can end.</summary>
Public MustInherit Class WindowTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        If mainform IsNot Nothing AndAlso Not mainform.IsDisposed Then mainform.Close()
    End Sub

End Class
