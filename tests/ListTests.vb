Imports System.IO

''' <summary>Listing, searching, sorting, shifting and opening another file.</summary>
Public Class ListTests
    Inherits FormTest

    Private Shared Function Titles(main As Rireki_keeper.Form1) As String()
        Return Enumerable.Range(0, main.ListView1.Items.Count).Select(Function(i) Cells(main, i)(2)).ToArray()
    End Function

    <Fact>
    Public Sub M7_ListAllAgainAfterASearch()
        Seed(1, "一つ目", fee:="300")
        Seed(2, "二つ目", fee:="1200")
        Dim main = MainWindow()
        main.TextBox10.Text = "一つ目"
        main.Button7.PerformClick()
        Assert.Equal(1, main.ListView1.Items.Count)
        main.Button5.PerformClick()
        ' The full list always has one row per slot, empty slots included, so the third title is
        ' blank.
        Assert.Equal(3000, main.ListView1.Items.Count)
        Assert.Equal({"一つ目", "二つ目", ""}, Titles(main).Take(3))
        Assert.Equal(1500, Val(main.TextBox17.Text))
        Assert.True(main.Button1.Enabled)
    End Sub

    <Fact>
    Public Sub M9_SearchNeedsEachOfTheFirst20TermsCaseAsideAndTotalsTheHits()
        Seed(1, "Star Wars", fee:="300", remark:="レンタル 新作")
        Seed(2, "スター・ウォーズ", fee:="1200", remark:="購入")
        Seed(3, "star trek", fee:="500", remark:="レンタル")
        Dim main = MainWindow()
        ' With TextBox10 empty, the first click only asks for a term. "zzz" then hits nothing, so
        ' the list stays at 3000 rows and the total stays at 300 + 1200 + 500 = 2000.
        main.Button7.PerformClick()
        main.TextBox10.Text = "zzz"
        main.Button7.PerformClick()
        Assert.Equal({"メッセージ|検索する文字を指定して下さい", "検索結果|該当するファイルは有りません"}, Messages)
        Assert.Equal(3000, main.ListView1.Items.Count)
        Assert.Equal(2000, Val(main.TextBox17.Text))

        ' Terms match regardless of case, every term must hit, and remarks are searched too.
        ' "STAR" plus "レンタル" matches records 1 and 3, whose fees give 300 + 500 = 800. The
        ' katakana title has neither term.
        main.TextBox10.Text = "STAR レンタル"
        main.Button7.PerformClick()
        Assert.Equal({"Star Wars", "star trek"}, Titles(main))
        Assert.Equal("800", main.TextBox17.Text)
        ' Button1 stays disabled while a search result is shown.
        Assert.False(main.Button1.Enabled)

        ' Twenty "wars" terms are followed by two "zzz". Only the first 20 terms take part, so the
        ' unmatched trailing ones are ignored and record 1 still hits.
        main.TextBox10.Text = String.Join(" ", Enumerable.Repeat("wars", 20)) & " zzz zzz"
        main.Button7.PerformClick()
        Assert.Equal({"Star Wars"}, Titles(main))

        ' A full-width space also separates terms. Enter in TextBox10 runs the same search as
        ' Button7. Only record 1 has both terms, so the total is its fee, 300.
        main.TextBox10.Text = "star　新作"
        Raise(main.TextBox10, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"Star Wars"}, Titles(main))
        Assert.Equal("300", main.TextBox17.Text)
    End Sub

    <Fact>
    Public Sub M10_ColumnClickSortsUpThenDownLeavingBlanksOutAndBarsTheShift()
        Dim main = MainWindow()
        ' A header click on a list holding no records only gives the no-list notice.
        Raise(main.ListView1, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal({"注意|リストがありません"}, Messages)
        ' Three records are added through the form. The list shows titles in full-width form (B
        ' appears as Ｂ), and the fees are 300, 1000 and 20.
        For Each entry In {("B", "300"), ("C", "1000"), ("A", "20")}
            main.TextBox2.Text = "2026/12/01"
            main.TextBox3.Text = entry.Item1
            main.TextBox13.Text = entry.Item2
            main.Button1.PerformClick()
        Next
        ' The first click on column 2 sorts ascending and shows only filled rows. Column 8 then
        ' orders the fees as text, "1000" < "20" < "300", giving C, A, B. A second click on column
        ' 2 reverses it. The total is 300 + 1000 + 20 = 1320.
        Raise(main.ListView1, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal({"Ａ", "Ｂ", "Ｃ"}, Titles(main))
        Raise(main.ListView1, "OnColumnClick", New ColumnClickEventArgs(8))
        Assert.Equal({"Ｃ", "Ａ", "Ｂ"}, Titles(main))
        Raise(main.ListView1, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal({"Ｃ", "Ｂ", "Ａ"}, Titles(main))
        Assert.Equal(1320, Val(main.TextBox17.Text))

        ' Shifting a row down is refused while a sorted view is shown.
        Messages.Clear()
        SelectRow(main, 0)
        main.下へ一行ずらすToolStripMenuItem.PerformClick()
        Assert.Equal({"注意メッセージ|検索表示、並べ替え表示では利用できません、全リストを表示してください"}, Messages)
    End Sub

    <Fact>
    Public Sub M11_ShiftIsRefusedWithNoRowWithNo3000FullAndOnASearch()
        ' Three refusals arrive in order: no row selected; slot 3000 is filled, so nothing may be
        ' pushed past the end; a search view is shown. Record 1 stays in slot 1 throughout.
        Seed(1, "一番")
        Seed(3000, "末尾")
        Dim main = MainWindow()
        main.下へ一行ずらすToolStripMenuItem.PerformClick()
        SelectRow(main, 0)
        main.下へ一行ずらすToolStripMenuItem.PerformClick()
        main.TextBox10.Text = "一番"
        main.Button7.PerformClick()
        SelectRow(main, 0)
        main.下へ一行ずらすToolStripMenuItem.PerformClick()
        Assert.Equal({"注意|リストが選択されていません",
                      "注意メッセージ|ファイルNo.3000にはデータが存在しています、削除または移動させる必要があります",
                      "注意メッセージ|検索表示、並べ替え表示では利用できません、全リストを表示してください"}, Messages)
        Assert.Equal("一番", Trim(Read(1).Namec))
    End Sub

    <Fact>
    Public Sub M12_OpenRefusesOtherNamesAndListsTheChosenFile()
        ' Slot 1 is saved through the form before the file is copied to other.dat. Slot 2 is
        ' seeded only afterwards, so only copy.rirekik13dat holds both records.
        Dim main = MainWindow()
        main.TextBox3.Text = "日本語の題名"
        main.TextBox5.Text = "備考テキスト"
        main.TextBox13.Text = "250"
        main.Button1.PerformClick()
        File.Copy(DataFile, "other.dat")
        Seed(2, "コピー側")
        Dim copied = Path.Combine(Folder, "copy.rirekik13dat")
        File.Copy(DataFile, copied)

        ' Chosen sets the path the open dialog answers with. A file without the expected extension
        ' is refused with a notice that names the full path.
        Chosen = Path.Combine(Folder, "other.dat")
        main.MenuItem2.PerformClick()
        Assert.Equal("注意|指定された" & Chosen & "ファイルを開く事は出来ません", Messages.Last())
        Chosen = copied
        main.MenuItem2.PerformClick()
        ' Opening the copy relists all of its slots, the total becomes its one fee of 250, and the
        ' window title shows the copy's path.
        Assert.Equal(3000, main.ListView1.Items.Count)
        Assert.Equal({"日本語の題名", "備考テキスト"}, {Cells(main, 0)(2), Cells(main, 0)(4)})
        Assert.Equal("コピー側", Cells(main, 1)(2))
        Assert.Equal(250, Val(main.TextBox17.Text))
        Assert.Equal(copied & " - 鑑賞履歴_Keeper", main.Text)
    End Sub
End Class
