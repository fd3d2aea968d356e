''' <summary>
''' Creates a new, empty data file of fixed-length records when the first button is clicked, and
''' closes the application from the second. The name typed in TextBox1 gets the data extension if it
''' lacks one, and an existing file is never overwritten. Records 1 to 3000 are written in
''' random-access mode, with ID and Namea set to the record number and every other field filled with
''' spaces. Any runtime error in that handler shows a message and ends the program.
''' </summary>
Public Class Form1

    <System.STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Record layout for the data file; the VBFixedString sizes fix each string's width, so Len of
    ''' a Person gives the constant record length passed to FileOpen.
    ''' </summary>
    Public Structure Person
        Dim ID As Integer
        <VBFixedString(5)> Dim Namea As String
        <VBFixedString(10)> Dim Nameb As String
        <VBFixedString(90)> Dim Namec As String
        <VBFixedString(130)> Dim Named As String
        <VBFixedString(210)> Dim Namee As String
        <VBFixedString(30)> Dim Namef As String
        <VBFixedString(2)> Dim Nameg As String
        <VBFixedString(200)> Dim Nameh As String
        <VBFixedString(40)> Dim Namei As String
        <VBFixedString(24)> Dim Namej As String
        <VBFixedString(10)> Dim Namek As String
        <VBFixedString(5)> Dim Namel As String
        <VBFixedString(6)> Dim Namem As String
        <VBFixedString(5)> Dim Namen As String
        <VBFixedString(140)> Dim Nameo As String
        <VBFixedString(10)> Dim Namep As String
        <VBFixedString(10)> Dim Nameq As String
    End Structure

    Private dat_filename As String
    Private file_a As String
    Private path_aa As String
    Private sa As String
    Private sj As String
    Private j As Integer
    Private ja As Integer
    Private jb As Integer


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo err01
        Dim file As Integer
        path_aa = System.IO.Directory.GetCurrentDirectory()
        System.IO.Directory.SetCurrentDirectory(path_aa) '開始ディレクトリをカレントディレクトリに設定

        Dim dat As Person
        If TextBox1.Text = "" Then
            MsgBox("新規作成ファイル名を指定して下さい", MsgBoxStyle.OkOnly, "注意")
            Return
        End If
        sa = TextBox1.Text
        ja = 0 : jb = 0
        ' InStr returns 0 when absent, and only all-lowercase or all-uppercase forms count, so a
        ' mixed-case extension still gets the lowercase one appended.
        ja = InStr(sa, ".rirekik13dat")
        jb = InStr(sa, ".RIREKIK13DAT")
        If ja = 0 And jb = 0 Then
            sa = sa & ".rirekik13dat"
        End If
        sj = System.IO.File.Exists(sa)
        If sj = True Then
            MsgBox("[ " & sa & " ]ファイルは既に存在しています", MsgBoxStyle.OkOnly, "注意")
            Return
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Every record slot in the file has this same size.
        Dim PLen As Long = Len(dat)
        file = FreeFile()
        FileOpen(file, sa, OpenMode.Random, , , PLen)

        '文字列を構造体に代入
        Dim n As Integer

        ' Random-mode records start at 1, so writing record n at position n keeps ID equal to its
        ' slot.
        For n = 1 To 3000

            dat.ID = n
            dat.Nameb = Space(10)
            dat.Namec = Space(90)
            dat.Named = Space(130)
            dat.Namee = Space(210)
            dat.Namef = Space(30)
            dat.Nameg = Space(2)
            dat.Nameh = Space(200)
            dat.Namei = Space(40)
            dat.Namej = Space(24)
            dat.Namek = Space(10)
            dat.Namel = Space(5)
            dat.Namem = Space(6)
            dat.Namen = Space(5)
            dat.Nameo = Space(140)
            dat.Namep = Space(10)
            dat.Nameq = Space(10)


            ' j pads the number to five characters: 7 gets four spaces, 42 three, 999 two, and
            ' 1000 through 3000 one.
            j = 1
            If n < 10 Then j = 4
            If n > 9 AndAlso n < 100 Then j = 3
            If n > 99 AndAlso n < 1000 Then j = 2

            ' Str puts a leading space before a positive number, which LTrim removes before
            ' padding.
            file_a = LTrim(Str(n)) & Space(j)

            dat.Namea = file_a
            FilePut(file, dat, n)
        Next
        FileClose(file)
        Cursor.Current = Cursors.Default
        MsgBox("[ " & sa & " ]ファイルは新規作成されました", MsgBoxStyle.OkOnly, "完了")
        Return
' End terminates the whole application instead of returning to the form.
err01:
        Cursor.Current = Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します", MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        End
    End Sub
End Class
