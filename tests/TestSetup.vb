Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's modules reach the window through Form1's default instance (one per thread), and
''' keep their files in Application.StartupPath, here the test host's folder.
''' </summary>
Module TestSetup
    Function MainForm() As Form1
        Return Global.garnonex.My.MyProject.Forms.Form1
    End Function

    Function ProgramForms() As Global.garnonex.My.MyProject.MyForms
        Return Global.garnonex.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' A file in the program folder, named as the program names it.
    ''' </summary>
    Function ProgramFile(ByVal name As String) As String
        Return Application.StartupPath & "\" & name
    End Function

    ''' <summary>
    ''' Runs a form's event handler as the click or event the program wires to it would.
    ''' </summary>
    Sub Handle(ByVal form As Form, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {form, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' The test build's folder, where the programs' builds are copied too.
    ''' </summary>
    Function TestFolder() As String
        Return Path.GetDirectoryName(New Uri(GetType(Answers).Assembly.CodeBase).LocalPath)
    End Function

    Function CallPrivate(ByVal target As Object, ByVal method As String) As Object
        Return target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, Nothing)
    End Function

    ''' <summary>
    ''' A new, empty project opened as newDBDialog opens one, in a new main window.
    ''' </summary>
    Function NewProject(ByVal name As String) As String
        ProgramForms.Form1 = Nothing
        ' Column widths as the start sets them when grid.cfg holds none.
        For col As Integer = 0 To Form1.highfieldingrid
            MainForm.gridcols(col) = 10
        Next
        Dim file As String = ProgramFile(name & ".yfg")
        IO.File.Delete(file)
        localDB.trycreatedb(file)
        MainForm.loadedDB(file)
        Return file
    End Function

    Function Store(ByVal firma As String, Optional ByVal strasse As String = "Hauptstr.") As Integer
        Return localDB.store_daten(0, firma, "", "10115", "Berlin", strasse, "5", "D", 0, "")
    End Function

    ''' <summary>
    ''' The names in the grid after the last read, in its order.
    ''' </summary>
    Function GridNames() As String()
        Return (From row In RecordRows() Select CStr(row.Cells(1).Value)).ToArray()
    End Function

    ''' <summary>
    ''' The grid rows that hold a record; the program skips a row with an empty id.
    ''' </summary>
    Function RecordRows() As IEnumerable(Of DataGridViewRow)
        Return From row As DataGridViewRow In MainForm.grid.Rows Where CStr(row.Cells(0).FormattedValue) <> ""
    End Function
End Module

''' <summary>
''' Answers the message boxes and dialogs that open, in turn, as a user would: with a dialog
''' result, or with the name of the dialog's handler to run (a button's click). Once the answers
''' run out, each further one is cancelled, so no test hangs. What each showed is kept in Shown.
''' </summary>
Class Answers
    Implements IDisposable

    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly pending As Queue(Of Object)
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents ticker As New Timer() With {.Interval = 50}

    Sub New(ByVal ParamArray answers As Object())
        pending = New Queue(Of Object)(answers)
        ticker.Start()
    End Sub

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If dialog.Modal AndAlso dialog.Visible AndAlso answered.Add(dialog) Then
                Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Shown.Add(If(text Is Nothing, dialog.Name, CStr(text.GetValue(dialog))))
                Dim answer As Object = If(pending.Count > 0, pending.Dequeue(), DialogResult.Cancel)
                If TypeOf answer Is String Then Handle(dialog, CStr(answer)) Else dialog.DialogResult = CType(answer, DialogResult)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
    End Sub
End Class
