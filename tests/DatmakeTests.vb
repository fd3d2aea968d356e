Imports System.IO

Public Class DatmakeTests
    Inherits FormTest

    <Fact>
    Public Sub D1_MakesAnEmptyNumberedFileAndRefusesNoNameOrAnExistingFile()
        Dim maker As New Rireki_Keeper_datmake.Form1
        maker.Show()
        Dim before = Directory.GetFiles(Folder).Length

        maker.Button1.PerformClick()
        ' Button1 with an empty name only warns. The folder's file count stays the same, so
        ' nothing was written.
        Assert.Equal({"注意|新規作成ファイル名を指定して下さい"}, Messages)
        Assert.Equal(before, Directory.GetFiles(Folder).Length)

        maker.TextBox1.Text = "new"
        maker.Button1.PerformClick()
        Assert.Equal("完了|[ new.rirekik13dat ]ファイルは新規作成されました", Messages(1))
        Dim made = File.ReadAllBytes("new.rirekik13dat")
        ' Record n starts at byte (n-1)*931. Record 2, for example, starts at byte 931: the Int32
        ' 2 fills bytes 931 to 934, "2" padded to five characters fills 935 to 939, and spaces run
        ' through byte 1861.
        Assert.Equal(3000 * 931, made.Length)
        For n = 1 To 3000
            Dim record = (n - 1) * 931
            Assert.Equal(n, BitConverter.ToInt32(made, record))
            Assert.Equal(CStr(n).PadRight(5), Text.Encoding.ASCII.GetString(made, record + 4, 5))
            Assert.True(made.Skip(record + 9).Take(922).All(Function(b) b = 32))
        Next

        File.WriteAllText("old.rirekik13dat", "kept")
        maker.TextBox1.Text = "old"
        maker.Button1.PerformClick()
        Assert.Equal("注意|[ old.rirekik13dat ]ファイルは既に存在しています", Messages(2))
        ' A name that is already taken brings a warning and leaves the old contents untouched.
        Assert.Equal("kept", File.ReadAllText("old.rirekik13dat"))
    End Sub

    <Fact>
    Public Sub D2_CancelEndsTheMakerAndMakesNothing()
        Dim before = Directory.GetFiles(Folder)
        Using maker = Child("Rireki_Keeper_13_datmake.exe", 15)
            ' The form is the first window with "ver1" in its name; its buttons scale with its size.
            Dim window = Xdotool("search --name ver1 getwindowgeometry --shell %1").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).
                Select(Function(line) line.Split("="c)).ToDictionary(Function(pair) pair(0), Function(pair) CInt(pair(1)))
            ' Cancel sits at a fixed fraction of the window, 222/328 across and 136/166 down,
            ' found with integer division. A 656 by 332 window puts it 444 and 272 pixels in.
            Xdotool($"mousemove {window("X") + 222 * window("WIDTH") \ 328} {window("Y") + 136 * window("HEIGHT") \ 166} click 1")
            Assert.True(maker.WaitForExit(30000))
            Assert.Equal(0, maker.ExitCode)
        End Using
        ' Cancel ended the process with exit code 0 and created no file.
        Assert.Equal(before, Directory.GetFiles(Folder))
    End Sub
End Class
