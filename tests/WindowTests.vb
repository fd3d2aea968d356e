Imports System.IO
Imports Rireki_keeper

''' <summary>Start, layout, the view and help menus, and quitting.</summary>
Public Class WindowTests
    Inherits FormTest

    ''' <summary>
    ''' The layout is record 1 of a random-access file whose record length is Len(Person3).
    ''' </summary>
    Private Const LayoutFile As String = "rirekikeepsx_11.setdat"

    ''' <summary>
    ''' Layout and WriteLayout use file number 1, so no other file may hold that number during the
    ''' call.
    ''' </summary>
    Private Shared Function Layout() As Form1.Person3
        Dim record As New Form1.Person3
        FileOpen(1, LayoutFile, OpenMode.Random, , , Len(record))
        FileGet(1, record, 1)
        FileClose(1)
        Return record
    End Function

    Private Shared Sub WriteLayout(record As Form1.Person3)
        FileOpen(1, LayoutFile, OpenMode.Random, , , Len(record))
        FilePut(1, record, 1)
        FileClose(1)
    End Sub

    <Fact>
    Public Sub M1_StartListsAllSlotsTotalsFeesAndPutsTheSavedLayoutBack()
        Seed(1, "一つ目", fee:="300")
        Seed(2, "二つ目", fee:="1200")
        Dim saved = Layout()
        ' Values are stored as Str strings. In order they set left 10, top 20, width 1200, height
        ' 900, Panel1 height 300, Panel2 width 500, column 2 width 310 and Panel3 width 260.
        ' setNamee and setNamek = 1 bring back the MenuItem19 and MenuItem22 choices: no grid,
        ' green on black.
        saved.setNamea = Str(10) : saved.setNameb = Str(20) : saved.setNamec = Str(1200) : saved.setNamed = Str(900)
        saved.setNamee = Str(1) : saved.setNamef = Str(300) : saved.setNameg = Str(500) : saved.setNamek = Str(1)
        saved.setNamec2 = Str(310) : saved.setNamec15 = Str(260)
        WriteLayout(saved)
        Dim main = MainWindow()

        Assert.Equal(3000, main.ListView1.Items.Count)
        Assert.All(Enumerable.Range(1, 3000), Sub(n) Assert.Equal(CStr(n), Cells(main, n - 1)(0)))
        Assert.Equal({"一つ目", "二つ目"}, {Cells(main, 0)(2), Cells(main, 1)(2)})
        Assert.Equal(1500, Val(main.TextBox17.Text))
        Assert.Equal({10, 20, 1200, 900, 300, 500, 260, 310}, {main.Left, main.Top, main.Width, main.Height, main.Panel1.Height, main.Panel2.Width, main.Panel3.Width, main.ListView1.Columns(2).Width})
        Assert.Equal((False, True, True), (main.ListView1.GridLines, main.MenuItem19.Checked, main.MenuItem22.Checked))
        Assert.Equal((Color.FromArgb(0, 0, 0).ToArgb(), Color.FromArgb(0, 255, 0).ToArgb()), (main.ListView1.BackColor.ToArgb(), main.ListView1.ForeColor.ToArgb()))
        Assert.Same(main.MainMenu1, main.Menu)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub M14_M17_M18_M25_SavedLayoutHoldsWhatTheWindowShows()
        ' MenuItem19 removes the grid, MenuItem22 gives a black background, and the window ends at
        ' 0,0 sized 1020 × 570. MenuItem27 then saves those values: the two menu choices become 1,
        ' column widths 0 to 8 go to setNamec0 through setNamec8, and setNamec14 becomes "8"
        ' padded to four characters.
        Dim main = MainWindow()
        main.MenuItem19.PerformClick()
        main.MenuItem22.PerformClick()
        main.MenuItem31.PerformClick()
        main.Panel2.Width = 480
        main.ListView1.Columns(2).Width = 333
        Assert.Equal((False, True, False), (main.ListView1.GridLines, main.MenuItem19.Checked, main.MenuItem18.Checked))
        Assert.Equal((Color.Black.ToArgb(), True, False), (main.ListView1.BackColor.ToArgb(), main.MenuItem22.Checked, main.MenuItem21.Checked))
        Assert.Equal({0, 0, 1020, 570, 146}, {main.Left, main.Top, main.Width, main.Height, main.Panel1.Height})

        main.MenuItem27.PerformClick()
        Dim saved = Layout()
        Assert.Equal({0, 0, 1020, 570, 1, main.ListView1.Height, 480, 1, main.Panel3.Width},
                     {Val(saved.setNamea), Val(saved.setNameb), Val(saved.setNamec), Val(saved.setNamed), Val(saved.setNamee),
                      Val(saved.setNamef), Val(saved.setNameg), Val(saved.setNamek), Val(saved.setNamec15)})
        Assert.Equal(Enumerable.Range(0, 9).Select(Function(c) main.ListView1.Columns(c).Width),
                     {saved.setNamec0, saved.setNamec1, saved.setNamec2, saved.setNamec3, saved.setNamec4, saved.setNamec5, saved.setNamec6, saved.setNamec7, saved.setNamec8}.Select(Function(w) CInt(w)))
        Assert.Equal("8   ", saved.setNamec14)

        ' MenuItem18 and MenuItem21 undo the two choices: the grid returns, colours go to black on
        ' white, and the paired items uncheck.
        main.MenuItem18.PerformClick()
        main.MenuItem21.PerformClick()
        Assert.Equal((True, True, False), (main.ListView1.GridLines, main.MenuItem18.Checked, main.MenuItem19.Checked))
        Assert.Equal((Color.White.ToArgb(), Color.Black.ToArgb(), True), (main.ListView1.BackColor.ToArgb(), main.ListView1.ForeColor.ToArgb(), main.MenuItem21.Checked))
    End Sub

    <Fact>
    Public Sub M20_M22_HelpSaysWhenTheReadmeIsMissingAndShowsTheVersion()
        ' With the readme deleted, Help gives a missing-file notice, and MenuItem25 then shows the
        ' version box.
        File.Delete("Readme_rirekikeeper_132.txt")
        Dim main = MainWindow()
        main.MenuItem23.PerformClick()
        main.MenuItem25.PerformClick()
        Assert.Equal({"注意|Readme.txtが存在しません", "バージョン情報|鑑賞履歴_Keeper  version 1.3.2" & vbCr & vbCr & "Copyright 2011.10  Callatec"}, Messages)
    End Sub

    <Fact>
    Public Sub M15_QuitSavesTheLayoutAndEnds()
        ' Both saved fields are set to "0" first, so reading back "8   " proves the layout was
        ' saved on quitting.
        Dim saved = Layout()
        saved.setNamec9 = "0" : saved.setNamec14 = "0"
        WriteLayout(saved)
        Using program = Child("Rirekikeeper.exe", 100)
            ' Runs the real program and clicks through xdotool at two screen points, the menu and
            ' then its quit item. The program must exit with code 0 within 30 seconds.
            Xdotool("mousemove 20 8 click 1")
            Threading.Thread.Sleep(1000)
            Xdotool("mousemove 40 136 click 1")
            Assert.True(program.WaitForExit(30000))
            Assert.Equal(0, program.ExitCode)
        End Using
        Assert.Equal(("8   ", "8   "), (Layout().setNamec9, Layout().setNamec14))
    End Sub
End Class
