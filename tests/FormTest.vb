Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of every test: a fresh working folder holding copies of the shipped files, and a watcher
''' that answers each message box as a user would, noting its title and text.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Folder As String
    ''' <summary>"title|text" of every message box shown, in order.</summary>
    Protected ReadOnly Messages As New List(Of String)
    ''' <summary>The button the next message boxes are answered with.</summary>
    Protected Answer As DialogResult = DialogResult.OK
    Private ReadOnly Answered As New HashSet(Of Form)
    Private ReadOnly Watcher As New Timer With {.Interval = 50}

    Protected Sub New()
        Folder = Path.Combine(Path.GetTempPath(), "rireki-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        For Each shipped In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "files"))
            File.Copy(shipped, Path.Combine(Folder, Path.GetFileName(shipped)))
        Next
        Directory.SetCurrentDirectory(Folder)
        AddHandler Watcher.Tick, AddressOf AnswerBoxes
        Watcher.Start()
    End Sub

    Private Sub AnswerBoxes(sender As Object, e As EventArgs)
        For Each box In Application.OpenForms.Cast(Of Form)().ToList()
            If box.GetType().Name = "MessageBoxForm" AndAlso Answered.Add(box) Then
                Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                Messages.Add(box.Text & "|" & CStr(text))
                box.DialogResult = Answer
            End If
        Next
    End Sub

    ''' <summary>Starts the main window as its Sub Main does; Form1_Load runs inside Show.</summary>
    Protected Function MainWindow() As Rireki_keeper.Form1
        Dim main As New Rireki_keeper.Form1
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>Raises an event of a control through its protected On... method, as a user's act does.</summary>
    Protected Shared Sub Raise(target As Control, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
        Application.DoEvents()
    End Sub

    ''' <summary>Selects and focuses row index of the list, as a click on it does.</summary>
    Protected Shared Sub SelectRow(main As Rireki_keeper.Form1, index As Integer)
        main.ListView1.Items(index).Selected = True
        main.ListView1.Items(index).Focused = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watcher.Dispose()
        For Each open In Application.OpenForms.Cast(Of Form)().ToList()
            open.Dispose()
        Next
    End Sub
End Class
