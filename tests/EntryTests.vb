Imports System.IO

''' <summary>The entry fields: editing, quick fills, pictures and media, keys.</summary>
Public Class EntryTests
    Inherits FormTest

    <Fact>
    Public Sub M16_CutCopyAndPasteMoveTextBetweenFields()
        Dim main = MainWindow()
        main.TextBox3.Text = "切り取る題"
        main.TextBox3.SelectAll()
        ' Cut takes the whole selection and leaves TextBox3 empty. The paste then lands in
        ' whichever field holds focus.
        main.MenuItem15.PerformClick()
        Assert.Equal("", main.TextBox3.Text)
        main.TextBox4.Focus()
        main.MenuItem13.PerformClick()
        Assert.Equal("切り取る題", main.TextBox4.Text)

        main.TextBox5.Text = "写す備考"
        main.TextBox5.SelectAll()
        main.MenuItem12.PerformClick()
        ' Copy leaves the text in place but clears the selection, so SelectionLength reads 0
        ' afterwards.
        Assert.Equal(("写す備考", 0), (main.TextBox5.Text, main.TextBox5.SelectionLength))
        main.TextBox8.Focus()
        main.MenuItem13.PerformClick()
        Assert.Equal("写す備考", main.TextBox8.Text)
    End Sub

    <Fact>
    Public Sub M26_M27_ChoosingRefusesShortPathsAndCancelClears()
        ' The file is written at the filesystem root so that an existing file has a path as short
        ' as "/r.bmp". It is still refused, so the refusal rests on the path's length, not on the
        ' file being absent.
        File.WriteAllText("/r.bmp", "")
        Dim main = MainWindow()
        main.TextBox9.Text = "earlier.jpg"
        Chosen = "/r.bmp"
        main.Button8.PerformClick()
        Assert.Equal("earlier.jpg", main.TextBox9.Text)
        Chosen = Nothing
        main.Button8.PerformClick()
        Assert.Equal("", main.TextBox9.Text)

        File.WriteAllText("movie.mp4", "")
        Chosen = Path.Combine(Folder, "movie.mp4")
        main.Button10.PerformClick()
        Assert.Equal(Chosen, main.TextBox16.Text)
        ' Cancel empties TextBox16 just as it empties TextBox9. Neither choosing nor cancelling
        ' shows any message.
        Chosen = Nothing
        main.Button10.PerformClick()
        Assert.Equal("", main.TextBox16.Text)
        Assert.Empty(Messages)
        File.Delete("/r.bmp")
    End Sub

    <Fact>
    Public Sub M32_ThePictureIsDrawnAgainOnRepaintAndOnAClick()
        SaveRedPicture()
        Dim main = MainWindow()
        Chosen = Path.Combine(Folder, "red.bmp")
        main.Button8.PerformClick()
        main.PictureBox1.Refresh()
        ' The point 540,540 lies inside the 600 by 600 red picture. After only the box's own
        ' Refresh that point is not red, so the picture is not drawn yet.
        Assert.NotEqual(Color.Red.ToArgb(), ScreenColor(main.PictureBox1, 540, 540).ToArgb())

        Raise(main.PictureBox1, "OnClick", EventArgs.Empty)
        Assert.Equal(Color.Red.ToArgb(), ScreenColor(main.PictureBox1, 540, 540).ToArgb())
        main.PictureBox1.Refresh()
        Using g = main.CreateGraphics()
            ' The box's Refresh wipes the picture again. Red at the same point after the form's
            ' OnPaint shows that the form's paint draws it back.
            Raise(main, "OnPaint", New PaintEventArgs(g, main.ClientRectangle))
        End Using
        Assert.Equal(Color.Red.ToArgb(), ScreenColor(main.PictureBox1, 540, 540).ToArgb())
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub M28_PlayRefusesShortTextAndAMissingFile()
        Dim main = MainWindow()
        main.TextBox16.Text = "a.mp4"
        main.Button11.PerformClick()
        main.TextBox16.Text = Path.Combine(Folder, "none.mp4")
        main.Button11.PerformClick()
        ' The first warning is for text too short to name anything. The second is for a
        ' well-formed path to a file that does not exist.
        Assert.Equal({"注意|映像、曲ファイル、又は、Webページアドレスの指定が不正です",
                      "注意|映像、曲ファイルのフォルダー/ファイルの指定が不正です"}, Messages)
    End Sub

    <Fact>
    Public Sub M29_M30_LabelClicksFillTheCalendarDateAndQuickValues()
        Dim main = MainWindow()
        main.MonthCalendar1.SetDate(New Date(2026, 3, 4))
        For Each label In {main.Label2, main.Label16, main.Label17, main.Label19, main.Label20}
            Raise(label, "OnClick", EventArgs.Empty)
        Next
        ' CStr of the date gives the current culture's short date form, which all three date
        ' fields must hold.
        Dim day = CStr(New Date(2026, 3, 4))
        Assert.Equal({day, day, day, "100", "レンタル "}, {main.TextBox2.Text, main.TextBox7.Text, main.TextBox11.Text, main.TextBox13.Text, main.TextBox10.Text})
    End Sub

    <Fact>
    Public Sub M31_UpDownAndEnterWalkTheEntryFields()
        Dim main = MainWindow()
        ' Each field with its Up and its Down/Enter neighbour.
        Dim ring As Control()() = {
            New Control() {main.TextBox2, main.TextBox9, main.TextBox3}, New Control() {main.TextBox3, main.TextBox2, main.TextBox4},
            New Control() {main.TextBox4, main.TextBox3, main.TextBox5}, New Control() {main.TextBox5, main.TextBox4, main.ComboBox3},
            New Control() {main.TextBox7, main.ComboBox3, main.TextBox11}, New Control() {main.TextBox11, main.TextBox7, main.ComboBox2},
            New Control() {main.TextBox15, main.ComboBox2, main.TextBox14}, New Control() {main.TextBox14, main.TextBox15, main.ComboBox1},
            New Control() {main.TextBox12, main.ComboBox1, main.TextBox13}, New Control() {main.TextBox13, main.TextBox12, main.TextBox8},
            New Control() {main.TextBox8, main.TextBox13, main.TextBox9}, New Control() {main.TextBox9, main.TextBox8, main.TextBox2}}
        For Each field In ring
            For Each key In {Keys.Up, Keys.Down, Keys.Enter}
                ' Focus is set again before each key because the key just sent has moved it on.
                field(0).Focus()
                Raise(field(0), "OnKeyDown", New KeyEventArgs(key))
                ' Up must reach the second control of the row, while Down and Enter must both
                ' reach the third.
                Assert.Same(If(key = Keys.Up, field(1), field(2)), main.ActiveControl)
            Next
        Next
    End Sub
End Class
