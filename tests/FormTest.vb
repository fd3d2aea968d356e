Imports System.IO
Imports System.Reflection
Imports Rireki_keeper

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of every test: a fresh working folder holding copies of the shipped files, and a watcher
''' that answers each message box and dialog as a user would, noting what it said.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Const DataFile As String = "鑑賞履歴.rirekik13dat"
    Protected Shared ReadOnly ShiftJis As Text.Encoding = Text.Encoding.GetEncoding(932)
    Protected ReadOnly Folder As String
    ''' <summary>"title|text" of every message box shown, in order.</summary>
    Protected ReadOnly Messages As New List(Of String)
    ''' <summary>The button that message boxes and the print dialog are answered with.</summary>
    Protected Answer As DialogResult = DialogResult.OK
    ''' <summary>The path that a file dialog is given; Nothing answers it with Cancel.</summary>
    Protected Chosen As String
    ''' <summary>Ticks that each shown box has stood since it was shown or last answered.</summary>
    Private ReadOnly Standing As New Dictionary(Of Form, Integer)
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
        For Each gone In Standing.Keys.Where(Function(shown) Not shown.Visible).ToList()
            Standing.Remove(gone)
        Next
        For Each box In Application.OpenForms.Cast(Of Form)().ToList()
            If Not box.Visible Then Continue For
            Dim ticks As Integer
            Dim first = Not Standing.TryGetValue(box, ticks)
            Standing(box) = ticks + 1
            If box.GetType().Name = "MessageBoxForm" AndAlso (first OrElse ticks >= 20) Then
                Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                If first Then Messages.Add(box.Text & "|" & CStr(text))
                box.DialogResult = Answer
                Standing(box) = 1
            ElseIf box.GetType().Name = "DialogForm" AndAlso ticks >= 20 Then
                ' Answered after a second, as a user would: Mono's file dialog makes picture
                ' thumbnails on a thread that deadlocks with a close while it runs.
                Dim open = Controls(box).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Open")
                If open Is Nothing Then
                    box.DialogResult = Answer
                ElseIf Chosen Is Nothing Then
                    box.DialogResult = DialogResult.Cancel
                Else
                    Controls(box).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Chosen
                    open.PerformClick()
                End If
                Standing(box) = 1
            End If
        Next
    End Sub

    Private Shared Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ''' <summary>Starts the main window as its Sub Main does; Form1_Load runs inside Show.</summary>
    Protected Function MainWindow() As Form1
        Dim main As New Form1
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>Raises an event of a control or component through its protected On... method, as a user's act does.</summary>
    Protected Shared Sub Raise(target As Object, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
        Application.DoEvents()
    End Sub

    ''' <summary>Selects and focuses a row of the list, as a click on it does.</summary>
    Protected Shared Sub SelectRow(main As Form1, index As Integer)
        main.ListView1.Items(index).Selected = True
        main.ListView1.Items(index).Focused = True
    End Sub

    ''' <summary>Writes a record into a slot of the data file, before the window reads it.</summary>
    Protected Shared Sub Seed(slot As Integer, title As String, Optional fee As String = "", Optional remark As String = "",
                              Optional picture As String = "", Optional date2 As String = "", Optional date3 As String = "")
        Dim record = Read(slot)
        record.Namec = title : record.Namel = fee : record.Namee = remark : record.Namei = picture
        record.Namep = date2 : record.Nameq = date3 : record.Nameb = "2026/12/01"
        FileOpen(1, DataFile, OpenMode.Random, , , Len(record))
        FilePut(1, record, slot)
        FileClose(1)
    End Sub

    ''' <summary>Reads a record of the data file as the program's own structure.</summary>
    Protected Shared Function Read(slot As Integer) As Form1.Person
        Dim record As New Form1.Person
        FileOpen(1, DataFile, OpenMode.Random, , , Len(record))
        FileGet(1, record, slot)
        FileClose(1)
        Return record
    End Function

    ''' <summary>The cells of a list row, trimmed.</summary>
    Protected Shared Function Cells(main As Form1, index As Integer) As String()
        Return main.ListView1.Items(index).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text.Trim(" "c, ChrW(0))).ToArray()
    End Function

    ''' <summary>Saves a red 600x600 picture as red.bmp in the working folder.</summary>
    Protected Shared Sub SaveRedPicture()
        Using red As New Bitmap(600, 600)
            Graphics.FromImage(red).Clear(Color.Red)
            red.Save("red.bmp", Imaging.ImageFormat.Bmp)
        End Using
    End Sub

    ''' <summary>The colour on screen at a point of a control.</summary>
    Protected Shared Function ScreenColor(target As Control, x As Integer, y As Integer) As Color
        Application.DoEvents()
        Using shot As New Bitmap(1, 1), g = Graphics.FromImage(shot)
            g.CopyFromScreen(target.PointToScreen(New Point(x, y)), Point.Empty, New Size(1, 1))
            Return shot.GetPixel(0, 0)
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Watcher.Dispose()
        For Each open In Application.OpenForms.Cast(Of Form)().ToList()
            open.Dispose()
        Next
        FileClose()
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>Runs a program's real .exe as a child process, for the jobs that end with End.</summary>
Public Module ChildProcess
    ''' <summary>Runs xdotool on the test display and gives what it printed.</summary>
    Public Function Xdotool(arguments As String) As String
        Return Output("xdotool", arguments)
    End Function

    ''' <summary>Runs a program, waits for it and gives what it printed on standard output.</summary>
    Public Function Output(program As String, arguments As String) As String
        Using run = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim printed = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Return printed
        End Using
    End Function

    ''' <summary>Starts the .exe in the working folder and gives its window the seconds it takes to load.</summary>
    Public Function Child(exe As String, seconds As Integer) As Process
        Dim program = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe) & """") With {.UseShellExecute = False})
        Threading.Thread.Sleep(seconds * 1000)
        Return program
    End Function
End Module
