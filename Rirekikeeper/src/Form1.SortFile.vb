' Sorts the record list by a clicked column, loads a data file, starts a helper tool, saves window
' settings before quitting, and copies or pastes text in the form's text boxes. Records live in
' shared dfile_* arrays indexed from 1. MenuItem2 fills these arrays from a random-access file,
' and ListView1_ColumnClick reads them back, also relying on kensaku_max, kensaku_ing and
' dfile_kena. Sorting goes through ListBox1: each row becomes a "key=,=field a" string, the box's
' sorted order yields the record numbers, and ListView1 is rebuilt from them. Every handler ends
' the whole application with End after reporting an error.
Option Strict Off
Option Explicit On 
Imports System.Drawing.Text
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds ListView1 sorted on the clicked column, alternating ascending and descending on
    ''' repeated clicks of the same column, and refreshes the field l total in TextBox17.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        On Error GoTo ErrorHandler


        ' e.Column 0 to 10 each pick one of the eleven displayed fields (a, b, c, d, e, f, g, j,
        ' l, p, q), the same order used when the rows are rebuilt below; any other value adds
        ' nothing and ends at the empty-list message.
        jn = e.Column '列番号
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        lb1_suu = 0 '   listbox 有効数
        '　検索有
        ja = 0
        ' ListBox1 is only a sorting buffer here; clearing it first keeps entries from an earlier
        ' sort out of the new order.
        ListBox1.Items.Clear()
        If jn = 0 Then
            For j = 1 To kensaku_max
                ' With no search active (kensaku_ing = 0), records 1 to kensaku_max are scanned
                ' and a record is skipped when its field c is empty or 90 spaces.
                If kensaku_ing = 0 Then
                    If dfile_c(j) = "" Or dfile_c(j) = Space(90) Then GoTo L10
                    lb1_suu = lb1_suu + 1
                    ' Each entry is the sort key, the separator "=,=", then field a; field a is
                    ' what later supplies the record number, so for column 0 the key and the
                    ' number are the same text.
                    ListBox1.Items.Add(dfile_a(j) + "=,=" + dfile_a(j))
L10:            End If
                If kensaku_ing = 1 Then
                    ' During a search (kensaku_ing = 1), dfile_kena(j) holds the j-th hit's record
                    ' number as text; no blank test is made, so every hit up to kensaku_max is
                    ' listed.
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_a(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 1 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    ' For columns 1 to 10 the skip test checks field b for empty and field c for
                    ' 90 spaces, whereas column 0 tests field c for both.
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L11
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_b(j) + "=,=" + dfile_a(j))
L11:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_b(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 2 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L12
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_c(j) + "=,=" + dfile_a(j))
L12:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_c(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 3 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L13
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_d(j) + "=,=" + dfile_a(j))
L13:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_d(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 4 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L14
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_e(j) + "=,=" + dfile_a(j))
L14:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_e(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 5 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L15
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_f(j) + "=,=" + dfile_a(j))
L15:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_f(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 6 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L16
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_g(j) + "=,=" + dfile_a(j))
L16:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_g(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 7 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L17
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_j(j) + "=,=" + dfile_a(j))
L17:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_j(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 8 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L18
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_l(j) + "=,=" + dfile_a(j))
L18:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_l(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 9 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L19
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_p(j) + "=,=" + dfile_a(j))
L19:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_p(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If
        If jn = 10 Then
            For j = 1 To kensaku_max
                If kensaku_ing = 0 Then
                    If dfile_b(j) = "" Or dfile_c(j) = Space(90) Then GoTo L20
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_q(j) + "=,=" + dfile_a(j))
L20:            End If
                If kensaku_ing = 1 Then
                    ja = Val(dfile_kena(j))
                    lb1_suu = lb1_suu + 1
                    ListBox1.Items.Add(dfile_q(ja) + "=,=" + dfile_a(ja))
                End If
            Next j
        End If

        ' lb1_suu counts the entries added; at zero the message is shown and ListView1 keeps its
        ' current rows.
        If lb1_suu = 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("リストがありません", MsgBoxStyle.OkOnly, "注意")
            Exit Sub
        End If


        sort_aa = 1
        ' Setting Sorted makes the ListBox order its entries as strings, so the whole
        ' "key=,=number" text is compared character by character: a key "100" sorts before "20".
        ListBox1.Sorted = True
        ja = 0
        For j = 1 To lb1_suu
            ' listbox1 ( アイテムうち）から番号だけを取り出し、dm_lb1_bに格納
            dm_lb1_a(j) = ListBox1.Items.Item(j - 1)
            saa = dm_lb1_a(j)
            ' For an entry "ABC=,=0012", InStr finds the separator at 4, adding 3 gives 7, and Mid
            ' takes the four characters "0012"; the record number therefore has to sit in the
            ' first four characters of field a.
            ja = InStr(1, saa, "=,=", CompareMethod.Text)
            ja = ja + 3
            sab = Mid(saa, ja, 4)
            dm_lb1_b(j) = sab
            ' dm_lb1_b2 is scratch space for the reversal below and is cleared for every entry.
            dm_lb1_b2(j) = ""
        Next j

        ' dm_colum_aa keeps one click counter per column: click 1 sets it to 1 (ascending), click
        ' 2 reaches 2, reverses and resets to 0, click 3 is ascending again.
        dm_colum_aa(jn) = dm_colum_aa(jn) + 1
        If dm_colum_aa(jn) = 2 Then
            dm_colum_aa(jn) = 0
            ' Reversal by mirror index: with lb1_suu = 3, lb1_suu2 = 4, so b2(1) = b(3), b2(2) =
            ' b(2), b2(3) = b(1), then the result is copied back.
            lb1_suu2 = lb1_suu + 1
            For j = 1 To lb1_suu
                dm_lb1_b2(j) = dm_lb1_b(lb1_suu2 - j)
            Next j
            For j = 1 To lb1_suu
                dm_lb1_b(j) = dm_lb1_b2(j)
            Next j
        End If
        riyoukingoukei = 0
        ListView1.Items.Clear()
        For j = 1 To lb1_suu
            ' Val turns the four extracted characters into the index used for all the dfile arrays
            ' of this row.
            fileno_aa = Val(dm_lb1_b(j))
            itino_aa = j - 1  '   listview1.item() は０から　databasefile() と合わせる為に＋１する
            ListView1.Items.Add(dfile_a(fileno_aa))
            ' Rows are added in sorted order to a just-emptied ListView1, so Items(j - 1) is
            ' always the row added on this pass.
            ListView1.Items(j - 1).SubItems.Add(dfile_b(fileno_aa))
            ListView1.Items(j - 1).SubItems.Add(dfile_c(fileno_aa))
            ListView1.Items(j - 1).SubItems.Add(dfile_d(fileno_aa))
            ListView1.Items(j - 1).SubItems.Add(dfile_e(fileno_aa))
            ListView1.Items(j - 1).SubItems.Add(dfile_f(fileno_aa))
            ListView1.Items(j - 1).SubItems.Add(dfile_g(fileno_aa))
            ListView1.Items(j - 1).SubItems.Add(dfile_j(fileno_aa))
            ListView1.Items(j - 1).SubItems.Add(dfile_l(fileno_aa))
            ListView1.Items(j - 1).SubItems.Add(dfile_p(fileno_aa))
            ListView1.Items(j - 1).SubItems.Add(dfile_q(fileno_aa))
            ' The total covers only the rows shown, so after a search it sums the hits rather than
            ' the whole file.
            riyoukingoukei = riyoukingoukei + Val(dfile_l(fileno_aa))
        Next j
        TextBox17.Text = Str(riyoukingoukei)
        Button1.Enabled = False
        Button2.Enabled = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' Any runtime error in the handler lands here; the message carries Err.Number and End terminates
' the application at once.
ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します" + Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub
    ''' <summary>
    ''' Lets the user pick a data file, reads its first 3000 fixed-length records into the dfile
    ''' arrays and shows them all in ListView1 with the field l total.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        '      ﾃﾞｰﾀﾌｧｲﾙを開く
        Dim dat As Person
        Dim iFileNo As Integer
        Dim dataLong As Long
        Dim jr As Integer

        Dim slen As Integer
        Dim range As Integer
        Dim iji As String

        On Error GoTo ErrorHandler


        ' path_aa records the current directory before the dialog runs so it can be set back
        ' afterwards.
        path_aa = System.IO.Directory.GetCurrentDirectory()
        OpenFileDialog2.InitialDirectory = path_aa
        OpenFileDialog2.Filter = "Rireki_Keeperﾌｧｲﾙ(*.rirekik13dat)|*.rirekik13dat|全ﾌｧｲﾙ(*.*)|*.*"
        ja = 0
        If OpenFileDialog2.ShowDialog() = DialogResult.OK Then
            sj = OpenFileDialog2.FileName
            sj = Trim(sj)
            ' ja is 0 when the chosen name lacks the extension; a cancelled dialog also leaves ja
            ' at 0, so the next check exits without a message.
            ja = InStr(1, sj, ".rirekik13dat")
            If ja < 2 Then
                MsgBox("指定された" + sj + "ファイルを開く事は出来ません", MsgBoxStyle.OkOnly, "注意")
                Exit Sub
            End If
        End If
        If ja = 0 Then Exit Sub

        slen = Len(sj)
        range = 0
        ja = 0
        ' The last backslash decides where the bare name starts: for "C:\d\x.rirekik13dat" the
        ' last "\" is at 5, range becomes 6 and Mid yields "x.rirekik13dat".
        For jm = 1 To slen
            iji = Mid(sj, jm, 1)
            If iji = "\" Then range = jm + 1
        Next jm
        If range > 0 Then sj = Mid(sj, range)
        dat_filename = Trim(OpenFileDialog2.FileName)
        Me.Text = sj + " - 鑑賞履歴_Keeper"
        ' The title shows the bare name, while dat_filename keeps the full path, so the file is
        ' read and saved in the folder picked in the dialog after path_aa is restored.
        System.IO.Directory.SetCurrentDirectory(path_aa)


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        riyoukingoukei = 0

        sac = ""
        ListBox1.Items.Clear()
        ListView1.Items.Clear()

        ' Len of the Person structure is the record length, so each record number maps to a fixed
        ' offset in the random-access file.
        dataLong = Len(dat) '                                          構造体の全サイズを計算

        iFileNo = FreeFile()
        FileOpen(iFileNo, dat_filename, OpenMode.Random, , , dataLong)   ' ﾃﾞｰﾀﾌｧｲﾙを開く

        ' Records 1 to 3000 are read by number through a GoTo loop; every dfile array needs room
        ' for index 3000.
        jr = 1
Start_Readfile:
        saa = ""
        FileGet(iFileNo, dat, jr)  ' レコード番号の1からn を得る

        saa = dat.Namea
        sac = dat.Namec
        ' Fields h, i, k, m, n and o are stored in arrays but are not among the columns ListView1
        ' shows.
        dfile_a(jr) = dat.Namea
        dfile_b(jr) = dat.Nameb
        dfile_c(jr) = dat.Namec
        dfile_d(jr) = dat.Named
        dfile_e(jr) = dat.Namee
        dfile_f(jr) = dat.Namef
        dfile_g(jr) = dat.Nameg
        dfile_h(jr) = dat.Nameh
        dfile_i(jr) = dat.Namei
        dfile_j(jr) = dat.Namej
        dfile_k(jr) = dat.Namek
        dfile_l(jr) = dat.Namel
        dfile_m(jr) = dat.Namem
        dfile_n(jr) = dat.Namen
        dfile_o(jr) = dat.Nameo
        dfile_p(jr) = dat.Namep
        dfile_q(jr) = dat.Nameq

        jr = jr + 1
        If jr <= 3000 Then GoTo Start_Readfile
        '   ファイルcloseは 最初に行う
        FileClose(iFileNo)

        ' All 3000 slots are shown, blank ones included, since no emptiness test is applied here;
        ' blank records are filtered only when a column is clicked.
        For j = 1 To 3000
            dm_lb1_b(j) = dfile_a(j) ' Printing follows the full list of this file.
            ListView1.Items.Add(dfile_a(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_b(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_c(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_d(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_e(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_f(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_g(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_j(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_l(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_p(j))
            ListView1.Items(j - 1).SubItems.Add(dfile_q(j))
            riyoukingoukei = riyoukingoukei + Val(dfile_l(j))
        Next j
        TextBox17.Text = Str(riyoukingoukei)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' These two values decide what ColumnClick scans next: all 3000 records with no search
        ' filter.
        kensaku_max = 3000
        kensaku_ing = 0
        Button2.Enabled = False
        Exit Sub

ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します" + Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        On Error GoTo ErrorHandler

        ' Shell starts the tool by relative name from the current directory in a normal focused
        ' window and returns without waiting for it.
        Shell("Rireki_Keeper_13_datmake.exe", AppWinStyle.NormalFocus)
        Exit Sub

' Unlike the other handlers, this message omits Err.Number.
ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox("エラーが発生しました、プログラムを終了します", MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub

    ''' <summary>
    ''' Saves window position and size, layout widths and colour values as one record, then releases
    ''' data and ends the application.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Dim dat As Person3
        Dim iFileNo As Integer '       ファイル番号
        Dim dataLong As Long '          データの長さ
        Dim jx As Integer

        On Error GoTo ErrorHandler

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        '　formの座標等の書き込み R7から
        xp = Me.Left
        yp = Me.Top
        xs = Me.Width
        ys = Me.Height
        ' jm is reused to carry the ListView1 height, stored as setNamef.
        jm = ListView1.Height
        panel2_width = Panel2.Width
        ' Widths are captured for columns 0 to 8 only.
        colu_0 = ListView1.Columns(0).Width
        colu_1 = ListView1.Columns(1).Width
        colu_2 = ListView1.Columns(2).Width
        colu_3 = ListView1.Columns(3).Width
        colu_4 = ListView1.Columns(4).Width
        colu_5 = ListView1.Columns(5).Width
        colu_6 = ListView1.Columns(6).Width
        colu_7 = ListView1.Columns(7).Width
        colu_8 = ListView1.Columns(8).Width

        ' The Person3 structure size fixes the record length for the settings file.
        dataLong = Len(dat) ' 構造体のサイズを求める
        iFileNo = FreeFile() ' 利用可能なﾌｧｲﾙ番号を取得する
        jx = 1
        ' The settings file name has no folder, so it is written in the current directory, which
        ' MenuItem2 sets back to path_aa after its dialog.
        FileOpen(iFileNo, "rirekikeepsx_11.setdat", OpenMode.Random, , , dataLong)   ' ﾃﾞｰﾀﾌｧｲﾙを開く

        dat.ID = jx
        ' Str turns each number into text with a leading space for non-negative values, so
        ' whatever reads this record has to parse the strings back into numbers.
        dat.setNamea = Str(xp)
        dat.setNameb = Str(yp)
        dat.setNamec = Str(xs)
        dat.setNamed = Str(ys)
        dat.setNamee = Str(lvset_aa)
        dat.setNamef = Str(jm)
        dat.setNameg = Str(panel2_width)
        dat.setNameh = Str(back_r)
        dat.setNamei = Str(back_g)
        dat.setNamej = Str(back_b)
        dat.setNamek = Str(gline_aa)
        dat.setNamec0 = Str(colu_0)
        dat.setNamec1 = Str(colu_1)
        dat.setNamec2 = Str(colu_2)
        dat.setNamec3 = Str(colu_3)
        dat.setNamec4 = Str(colu_4)
        dat.setNamec5 = Str(colu_5)
        dat.setNamec6 = Str(colu_6)
        dat.setNamec7 = Str(colu_7)
        dat.setNamec8 = Str(colu_8)
        ' setNamec9 to setNamec14 always receive the literal "8 " rather than a value read from
        ' the form.
        dat.setNamec9 = "8 "
        dat.setNamec10 = "8 "
        dat.setNamec11 = "8 "
        dat.setNamec12 = "8 "
        dat.setNamec13 = "8 "
        dat.setNamec14 = "8 "
        dat.setNamec15 = Str(Panel3.Width)

        ' Always written as record 1 (jx), so the previous settings are overwritten in place.
        FilePut(iFileNo, dat, jx)

        '   ファイルcloseは 最初に行う
        FileClose(iFileNo)

        ' Once the settings are saved, the shared arrays are released and, when imagemake_aa is 1,
        ' imageFile is disposed before End stops the program.
        sa = Nothing
        sb = Nothing
        dfile_a = Nothing
        dfile_b = Nothing
        dfile_c = Nothing
        dfile_d = Nothing
        dfile_e = Nothing
        dfile_f = Nothing
        dfile_g = Nothing
        dfile_h = Nothing
        dfile_i = Nothing
        sort_dimaa = Nothing
        sort_dimab = Nothing
        If imagemake_aa = 1 Then imageFile.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End


' Execution reaches this label only through an error, because End above stops the program first.
ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します" + Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        On Error GoTo ErrorHandler
        ' Each box with a selection is copied and then deselected; because each Copy replaces the
        ' clipboard contents, when several boxes have selections the one checked last in this
        ' order (2, 3, 4, 5, 8, 9, 10, 12, 13, 7, 11) ends up on the clipboard.
        If TextBox2.SelectionLength > 0 Then '      選択がある場合、クリップボードにコピーする
            TextBox2.Copy()
            TextBox2.SelectionLength = 0
        End If
        If TextBox3.SelectionLength > 0 Then
            TextBox3.Copy()
            TextBox3.SelectionLength = 0
        End If
        If TextBox4.SelectionLength > 0 Then
            TextBox4.Copy()
            TextBox4.SelectionLength = 0
        End If
        If TextBox5.SelectionLength > 0 Then
            TextBox5.Copy()
            TextBox5.SelectionLength = 0
        End If

        If TextBox8.SelectionLength > 0 Then
            TextBox8.Copy()
            TextBox8.SelectionLength = 0
        End If
        If TextBox9.SelectionLength > 0 Then
            TextBox9.Copy()
            TextBox9.SelectionLength = 0
        End If
        If TextBox10.SelectionLength > 0 Then
            TextBox10.Copy()
            TextBox10.SelectionLength = 0
        End If

        If TextBox12.SelectionLength > 0 Then
            TextBox12.Copy()
            TextBox12.SelectionLength = 0
        End If
        If TextBox13.SelectionLength > 0 Then
            TextBox13.Copy()
            TextBox13.SelectionLength = 0
        End If
        If TextBox7.SelectionLength > 0 Then
            TextBox7.Copy()
            TextBox7.SelectionLength = 0
        End If
        If TextBox11.SelectionLength > 0 Then
            TextBox11.Copy()
            TextBox11.SelectionLength = 0
        End If

        Exit Sub
ErrorHandler:
        MsgBox("エラーが発生しました、アプリケーションを終了します" + Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        On Error GoTo ErrorHandler

        ' Only the focused box pastes; one control holds focus at a time, so at most one of these
        ' lines acts, and nothing happens when focus is on another control.
        If TextBox2.Focused = True Then TextBox2.Paste()
        If TextBox3.Focused = True Then TextBox3.Paste()
        If TextBox4.Focused = True Then TextBox4.Paste()
        If TextBox5.Focused = True Then TextBox5.Paste()

        If TextBox8.Focused = True Then TextBox8.Paste()
        If TextBox9.Focused = True Then TextBox9.Paste()
        If TextBox10.Focused = True Then TextBox10.Paste()

        If TextBox12.Focused = True Then TextBox12.Paste()
        If TextBox13.Focused = True Then TextBox13.Paste()
        If TextBox7.Focused = True Then TextBox7.Paste()
        If TextBox11.Focused = True Then TextBox11.Paste()
        Exit Sub
ErrorHandler:
        MsgBox("エラーが発生しました、アプリケーションを終了します" + Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub
End Class
