Imports System.IO

''' <summary>Adding, showing, overwriting, clearing and erasing records.</summary>
Public Class RecordTests
    Inherits FormTest

    ''' <summary>
    ''' Every press of Add with a title shows this notice first, even when the length check then
    ''' refuses the record.
    ''' </summary>
    Private Const Notice As String = "パスワード設定のお願い|パスワードが設定されていません、パスワードは当方のWebサイトに掲載されています"
    Private Const TooLong As String = "注意|タイトルの入力数が多すぎます、全角の入力数は45文字までです"

    ''' <summary>The bytes of a field of a record in the data file.</summary>
    Private Shared Function FieldBytes(slot As Integer, offset As Integer, length As Integer) As Byte()
        ' Each record is 931 bytes, with slot 1 at offset 0. For example, slot 2's title starts at
        ' byte 931 + 19 = 950 and runs for 90 bytes.
        Return File.ReadAllBytes(DataFile).Skip((slot - 1) * 931 + offset).Take(length).ToArray()
    End Function

    <Fact>
    Public Sub M2_AddTakesTheLowestFreeSlotAndKeepsAt45FullWidth()
        Seed(1, "先客")
        ' A title of nine spaces and an "x" in slot 2 still counts as free, so the add lands in
        ' slot 2.
        Seed(2, Space(9) & "x")
        Dim main = MainWindow()
        main.Button1.PerformClick()
        Assert.Equal({"メッセージ|タイトルが必要です"}, Messages)

        main.TextBox3.Text = New String("鑑"c, 45)
        main.TextBox5.Text = "レンタル店"
        main.TextBox13.Text = "500"
        main.Button1.PerformClick()
        Assert.Equal(Notice, Messages(1))
        Assert.Equal("2", Trim(main.TextBox1.Text))
        ' Forty-five full-width kanji encode to 90 Shift-JIS bytes, exactly filling the title
        ' field.
        Assert.Equal(ShiftJis.GetBytes(New String("鑑"c, 45)), FieldBytes(2, 19, 90))
        Assert.Equal(ShiftJis.GetBytes("レンタル店"), FieldBytes(2, 239, 10))
        Assert.Equal(New String("鑑"c, 45), Cells(main, 1)(2))
        Assert.Equal("500", Cells(main, 1)(8))

        Dim before = File.ReadAllBytes(DataFile)
        ' Forty-six characters are refused after the notice, and the data file stays unchanged.
        main.TextBox3.Text = New String("鑑"c, 46)
        main.Button1.PerformClick()
        Assert.Equal({Notice, TooLong}, Messages.Skip(2))
        Assert.Equal(before, File.ReadAllBytes(DataFile))
    End Sub

    <Fact>
    Public Sub M3_DoubleClickShowsTheRecordAndThePlaceholderPicture()
        Seed(1, "表示する題", fee:="700", remark:="備考", date2:="2026/12/02", date3:="2026/12/03")
        Seed(2, "画像が壊れた題", picture:="missing.jpg")
        Dim main = MainWindow()
        ' Double-clicking with no row selected gives a notice. Row 0 fills the boxes, enables
        ' Button2 and, with no picture named, shows a white image. Record 2's missing picture
        ' reports VB error 53, yet its title is still shown.
        Raise(main.ListView1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"注意|リストが選択されていません"}, Messages)

        SelectRow(main, 0)
        Raise(main.ListView1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(1, Val(main.TextBox1.Text))
        Assert.Equal({"2026/12/01", "表示する題", "備考", "700", "2026/12/02", "2026/12/03"},
                     {main.TextBox2.Text, main.TextBox3.Text, main.TextBox5.Text, main.TextBox13.Text, main.TextBox7.Text, main.TextBox11.Text})
        Assert.True(main.Button2.Enabled)
        Assert.Equal(Color.White.ToArgb(), CType(main.PictureBox1.Image, Bitmap).GetPixel(5, 5).ToArgb())

        SelectRow(main, 1)
        Raise(main.ListView1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("画像が壊れた題", main.TextBox3.Text)
        Assert.Equal({"注意|リストが選択されていません", "エラー|エラーが発生しました、画像ファイル名に誤りがないか確認して下さい。  エラーナンバー= 53"}, Messages)
    End Sub

    <Fact>
    Public Sub M4_OverwriteSavesTheShownRecordAndNeedsTitleAndNo()
        Seed(3, "古い題")
        Dim main = MainWindow()
        SelectRow(main, 2)
        Raise(main.ListView1, "OnDoubleClick", EventArgs.Empty)
        ' Overwrite refuses an empty title, then an empty number box, where it asks for a new save
        ' instead. With number 3 it writes the title and the fee to slot 3 and to row 2.
        main.TextBox3.Text = ""
        main.Button2.PerformClick()
        main.TextBox3.Text = "新しい題"
        main.TextBox1.Text = ""
        main.Button2.PerformClick()
        Assert.Equal({"メッセージ|タイトルが必要です", "メッセージ|上書き保存が出来ません、[新規保存]を選択して下さい"}, Messages)

        main.TextBox1.Text = "3"
        main.TextBox13.Text = "800"
        main.Button2.PerformClick()
        Assert.Equal(2, Messages.Count)
        Assert.Equal(("新しい題", "800"), (Trim(Read(3).Namec), Trim(Read(3).Namel)))
        Assert.Equal({"新しい題", "800"}, {Cells(main, 2)(2), Cells(main, 2)(8)})
    End Sub

    <Fact>
    Public Sub M5_OverwriteSelectedRowCountsHalfWidthAsOne()
        ' Button3 writes to the selected row. It refuses with no row selected, with an empty
        ' title, and with 91 half-width characters. Half-width characters count as one each
        ' against a 90 limit, while full-width count as two. Exactly 90 characters are written to
        ' slot 5 even though row 0 has focus, and Button2 ends up disabled.
        Seed(5, "五番")
        Dim main = MainWindow()
        main.TextBox3.Text = "上書き"
        main.Button3.PerformClick()
        SelectRow(main, 4)
        main.TextBox3.Text = ""
        main.Button3.PerformClick()
        Dim before = File.ReadAllBytes(DataFile)
        main.TextBox3.Text = New String("a"c, 91)
        main.Button3.PerformClick()
        Assert.Equal({"注意|リストが選択されていません", "メッセージ|タイトルが必要です", TooLong}, Messages)
        Assert.Equal(before, File.ReadAllBytes(DataFile))

        main.TextBox3.Text = New String("a"c, 90)
        main.ListView1.Items(0).Focused = True
        main.Button3.PerformClick()
        Assert.Equal(3, Messages.Count)
        Assert.Equal(New String("a"c, 90), Read(5).Namec)
        Assert.Equal(New String("a"c, 90), Cells(main, 4)(2))
        Assert.False(main.Button2.Enabled)
    End Sub

    <Fact>
    Public Sub M6_ClearEmptiesEveryEntryField()
        Dim main = MainWindow()
        ' All sixteen entry boxes and combos are filled, then Button4 must empty each of them.
        Dim fields As Control() = {main.TextBox2, main.TextBox3, main.TextBox4, main.TextBox5, main.ComboBox3, main.ComboBox2, main.TextBox8,
            main.TextBox9, main.ComboBox1, main.TextBox12, main.TextBox13, main.TextBox14, main.TextBox15, main.TextBox16, main.TextBox7, main.TextBox11}
        Array.ForEach(fields, Sub(f) f.Text = "入力")
        main.Button4.PerformClick()
        Assert.All(fields, Sub(f) Assert.Equal("", f.Text))
    End Sub

    <Fact>
    Public Sub M8_EraseBlanksTheSelectedRecordAndKeepsItsNo()
        Seed(2, "消す題", fee:="900")
        Dim main = MainWindow()
        ' Erase needs a selection and acts on row 1 even though row 0 has focus. Slot 2 keeps ID 2
        ' and its number "2" padded to five characters, while the title and fee become 90 and 5
        ' spaces.
        main.Button6.PerformClick()
        Assert.Equal({"注意|リストが選択されていません"}, Messages)
        SelectRow(main, 1)
        main.ListView1.Items(0).Focused = True
        main.Button6.PerformClick()
        Dim erased = Read(2)
        Assert.Equal((2, "2    "), (erased.ID, erased.Namea))
        Assert.Equal(Space(90) & Space(5), erased.Namec & erased.Namel)
        Assert.Equal({"2", "", "", "", "", "", "", "", "", "", ""}, Cells(main, 1))
    End Sub
End Class
