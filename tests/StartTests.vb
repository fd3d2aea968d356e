Imports System.IO

Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub M1_LoadsTheShippedFilesAndListsAllSlots()
        ' The load time is only printed. The test requires rows numbered 1 to 3000 in order, 11
        ' cells per row, a zero total and no message.
        Dim started = DateTime.Now
        Dim main = MainWindow()
        Console.WriteLine("load took " & (DateTime.Now - started).TotalSeconds)
        Assert.Equal(3000, main.ListView1.Items.Count)
        For n = 1 To 3000
            Assert.Equal(CStr(n), Trim(main.ListView1.Items(n - 1).Text))
        Next
        Assert.Equal(11, main.ListView1.Items(0).SubItems.Count)
        Assert.Equal(0, Val(main.TextBox17.Text))
        Assert.Empty(Messages)
    End Sub
End Class
