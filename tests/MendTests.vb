' Three tests each seed the data file or a picture, open the main window and act through a menu
' item or buttons, then check the message boxes shown, the data file, the list rows or the screen.
Imports System.IO

''' <summary>The three seen wrong results: each test failed before its mend.</summary>
Public Class MendTests
    Inherits FormTest

    <Fact>
    Public Sub M11_ShiftDownKeepsDatesAndFeeInFileAndRow()
        Seed(1, "AAAA", fee:="300", date2:="PPPP", date3:="QQQQ")
        Dim main = MainWindow()
        SelectRow(main, 0)
        ' Row 0 stays selected while focus moves to row 5, so the shift runs with selection and
        ' focus on different rows.
        main.ListView1.Items(5).Focused = True
        main.下へ一行ずらすToolStripMenuItem.PerformClick()

        Assert.Empty(Messages)
        Dim moved = Read(2)
        Assert.Equal("AAAA", Trim(moved.Namec))
        Assert.Equal(("300", "PPPP", "QQQQ"), (Trim(moved.Namel), Trim(moved.Namep), Trim(moved.Nameq)))
        Assert.Equal("", Trim(Read(1).Namec) & Trim(Read(1).Namep) & Trim(Read(1).Nameq))
        ' The slot 1 record must now show as row 2, with the fee and both dates in the last three
        ' cells.
        Assert.Equal({"2", "2026/12/01", "AAAA", "", "", "", "", "", "300", "PPPP", "QQQQ"}, Cells(main, 1))
        Assert.Equal({"1", "", "", "", "", "", "", "", "", "", ""}, Cells(main, 0))
    End Sub

    <Fact>
    Public Sub M4_M5_OverwriteRefusesA46FullWidthTitleAndWritesNothing()
        Seed(1, "元のタイトル")
        Dim main = MainWindow()
        ' These bytes are taken after loading, so the final comparison shows that neither refused
        ' button changed the file.
        Dim before = File.ReadAllBytes(DataFile)
        SelectRow(main, 0)
        Raise(main.ListView1, "OnDoubleClick", EventArgs.Empty)
        main.TextBox3.Text = New String("あ"c, 46)
        main.Button2.PerformClick()
        main.Button3.PerformClick()

        ' Each of the two button presses gives one refusal.
        Assert.Equal(2, Messages.Count)
        Assert.All(Messages, Sub(m) Assert.Equal("注意|タイトルの入力数が多すぎます、全角の入力数は45文字までです", m))
        Assert.Equal(before, File.ReadAllBytes(DataFile))
    End Sub

    <Fact>
    Public Sub M26_ChoosingAPictureByASlashPathFillsTheNameAndDrawsIt()
        SaveRedPicture()
        Dim main = MainWindow()
        ' The watcher types this path into the file dialog and clicks Open.
        Chosen = Path.Combine(Folder, "red.bmp")
        main.Button8.PerformClick()

        Assert.Empty(Messages)
        Assert.Equal("red.bmp", main.TextBox9.Text)
        Assert.Equal(Color.Red.ToArgb(), ScreenColor(main.PictureBox1, 540, 540).ToArgb())
    End Sub
End Class
