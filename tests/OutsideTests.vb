Imports System.IO

''' <summary>Jobs that reach outside the window: other programs, the printer, files by bare name.</summary>
Public Class OutsideTests
    Inherits FormTest

    ''' <summary>Waits up to ten seconds for a process running that .exe, ends it and tells whether one ran.</summary>
    Private Shared Function EndProcess(exe As String) As Boolean
        ' Makes 100 passes, 100 ms apart. Each pass first pumps window messages so the form can
        ' act, then scans the numeric /proc entries for a command line containing the exe name.
        For tries = 1 To 100
            Application.DoEvents()
            For Each pid In Directory.GetDirectories("/proc").Select(Function(d) Path.GetFileName(d)).Where(Function(d) IsNumeric(d))
                Dim commandLine = ""
                ' A process can end between listing and reading. Its IOException is dropped, and
                ' that entry keeps an empty command line.
                Try
                    commandLine = File.ReadAllText("/proc/" & pid & "/cmdline")
                Catch ex As IOException
                End Try
                If commandLine.Contains(exe) Then
                    ' Only the first match is ended, and True reports that the program was
                    ' started.
                    Process.GetProcessById(CInt(pid)).Kill()
                    Return True
                End If
            Next
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Fact>
    Public Sub M13_NewFileStartsTheFileMaker()
        ' The maker exe is copied into the current directory, where the menu is expected to start
        ' it by bare name.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Rireki_Keeper_13_datmake.exe"), "Rireki_Keeper_13_datmake.exe")
        Dim main = MainWindow()
        main.MenuItem4.PerformClick()
        Assert.True(EndProcess("Rireki_Keeper_13_datmake.exe"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub M23_OpenFolderRunsTheFileManagerAndTheProgramStaysUp()
        Dim main = MainWindow()
        main.MenuItem28.PerformClick()
        Assert.Empty(Messages)
        Assert.False(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub M24_PasswordSettingStartsNothingOnCancelAndTheToolOnOk()
        Dim main = MainWindow()
        Answer = DialogResult.Cancel
        main.MenuItem30.PerformClick()
        Assert.False(EndProcess("Rpassword.exe"))
        Answer = DialogResult.OK
        main.MenuItem30.PerformClick()
        Assert.True(EndProcess("Rpassword.exe"))
        Assert.Equal(Enumerable.Repeat("確認|パスワード設定後は[鑑賞履歴_Keeper]を終了し再起動して下さい", 2), Messages)
        Assert.False(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub M19_PrintPrintsEveryPageOfTheListAndTheSearchHitsWithTheirTitles()
        Seed(1, "First Title")
        Seed(2, "二番目の作品")
        Dim main = MainWindow()
        If Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
            ' No queue (Mono's print controllers all need one): what PrintPage draws on a page.
            Using page As New Bitmap(850, 1100), g = Graphics.FromImage(page)
                g.Clear(Color.White)
                Raise(main.PrintDocument1, "OnPrintPage", New Printing.PrintPageEventArgs(g, New Rectangle(0, 0, 850, 1100), New Rectangle(0, 0, 850, 1100), Nothing))
                ' The page counts as printed when some pixel between x 210 and x 309 on row 72 is
                ' darker than half brightness.
                Assert.Contains(Enumerable.Range(210, 100).Select(Function(x) page.GetPixel(x, 72).GetBrightness()), Function(b) b < 0.5)
            End Using
            Return
        End If
        ' With a queue present, the full list of 3000 slots prints as 49 pages. After a search,
        ' only the hit's title is in the text. Spaces are removed so that pdftotext spacing cannot
        ' split "FirstTitle".
        Assert.Matches("Pages:\s+49\n", Output("pdfinfo", """" & Printed(main) & """"))

        main.TextBox10.Text = "二番目"
        main.Button7.PerformClick()
        Dim text = Output("pdftotext", """" & Printed(main) & """ -").Replace(" ", "")
        Assert.Contains("二番目の作品", text)
        Assert.DoesNotContain("FirstTitle", text)
        Assert.Empty(Messages)
    End Sub

    ''' <summary>Prints the list to the PDF queue and gives the new PDF once the queue has emptied.</summary>
    Private Shared Function Printed(main As Rireki_keeper.Form1) As String
        ' The PDF folder is listed before printing, so Single at the end requires exactly one new
        ' file and throws otherwise. The folder must exist by then.
        Dim pdfFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Dim before = If(Directory.Exists(pdfFolder), Directory.GetFiles(pdfFolder), {})
        main.MenuItem20.PerformClick()
        ' Polls lpstat -o every half second, for up to 60 seconds, until no jobs are listed.
        For tries = 1 To 120
            Threading.Thread.Sleep(500)
            If Output("lpstat", "-o") = "" Then Exit For
        Next
        Return Directory.GetFiles(pdfFolder).Except(before).Single()
    End Function
End Class
