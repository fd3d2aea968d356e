' Handles the form's menu commands, buttons and keys: cutting selected text, resetting the list,
' grid and colour toggles, paged printing of the list, picking a picture or media file and
' launching it, and saving the window layout to a settings file. The handlers pass nothing to each
' other directly but share form-level fields: path_aa, sj, ja, jb, jk and j serve as scratch
' values in several handlers, and flags such as imagedisp_aa, imagemake_aa, lvset_aa and gline_aa
' record the current display choices. Button8 loads imageFile and sets imagedisp_aa, and
' Form1_Paint and PictureBox1_Click read both to redraw the picture. PrintDocument1_PrintPage is
' driven page by page through print_a, kensaku_max and dm_lb1_b. In the handlers that set On
' Error, the error branch ends the whole application with End, except in Button8 when the failure
' came from loading the picture.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form



#Region " Windows フォーム デザイナで生成されたコード "

#End Region

    ''' <summary>
    ''' Cuts the selection from every listed text box that has one, in the order written. If several
    ''' boxes still hold a selection, each one is cut and the clipboard ends up holding only the
    ''' last one cut, with TextBox11 checked last.
    ''' </summary>
    Private Sub MenuItem15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem15.Click

        On Error GoTo errline

        If TextBox2.SelectionLength > 0 Then
            TextBox2.Cut()
        End If
        If TextBox3.SelectionLength > 0 Then
            TextBox3.Cut()
        End If
        If TextBox4.SelectionLength > 0 Then
            TextBox4.Cut()
        End If
        If TextBox5.SelectionLength > 0 Then
            TextBox5.Cut()
        End If
        If TextBox8.SelectionLength > 0 Then
            TextBox8.Cut()
        End If
        If TextBox9.SelectionLength > 0 Then
            TextBox9.Cut()
        End If
        If TextBox10.SelectionLength > 0 Then
            TextBox10.Cut()
        End If
        If TextBox12.SelectionLength > 0 Then
            TextBox12.Cut()
        End If
        If TextBox13.SelectionLength > 0 Then
            TextBox13.Cut()
        End If
        If TextBox7.SelectionLength > 0 Then
            TextBox7.Cut()
        End If
        If TextBox11.SelectionLength > 0 Then
            TextBox11.Cut()
        End If


        Exit Sub

errline:
        ' Str gives a leading space for a non-negative error number. End then stops the
        ' application at once.
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
        End

    End Sub

    ''' <summary>
    ''' Rebuilds the full list through ZenList and then sets kensaku_max to 3000.
    ''' PrintDocument1_PrintPage treats kensaku_max as the number of rows to print, so a print after
    ''' this covers up to 3000 positions of dm_lb1_b.
    ''' </summary>
    Private Sub MenuItem16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem16.Click

        On Error GoTo errline

        ZenList()
        kensaku_max = 3000

        Cursor.Current = Cursors.Default

        Exit Sub
errline:
        Cursor.Current = Cursors.Default

        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
        End

    End Sub

    ''' <summary>
    ''' Grid lines on. gline_aa is 0 when the grid is shown and 1 when it is hidden, and MenuItem27
    ''' saves it. This item and MenuItem19 act as a pair with exactly one checked.
    ''' </summary>
    Private Sub MenuItem18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        ListView1.GridLines = True
        gline_aa = 0
        MenuItem19.Checked = False
        MenuItem18.Checked = True
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        ListView1.GridLines = False
        gline_aa = 1
        MenuItem18.Checked = False
        MenuItem19.Checked = True
    End Sub


    Private Sub MenuItem20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem20.Click

        On Error GoTo errline

        PrintDialog1.Document = PrintDocument1

        If PrintDialog1.ShowDialog() = DialogResult.OK Then

            PrintDocument1.Print()
        End If

        Exit Sub
errline:
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
        End

    End Sub

    ''' <summary>
    ''' Black text on white. lvset_aa records the scheme, 0 for this one and 1 for the
    ''' green-on-black one of MenuItem22, and MenuItem27 writes it to the settings file.
    ''' </summary>
    Private Sub MenuItem21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        MenuItem21.Checked = True
        MenuItem22.Checked = False
        ListView1.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        ListView1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        lvset_aa = 0
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        MenuItem21.Checked = False
        MenuItem22.Checked = True
        ListView1.BackColor = System.Drawing.Color.FromArgb(0, 0, 0)
        ListView1.ForeColor = System.Drawing.Color.FromArgb(0, 255, 0)
        lvset_aa = 1
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem23.Click

        On Error GoTo errline

        Dim xadr As String
        ' File.Exists returns a Boolean. Assigned to a String it becomes "True" or "False", which
        ' is why the test below compares text.
        xadr = File.Exists("Readme_rirekikeeper_132.txt")

        If xadr = "False" Then
            MsgBox("Readme.txtが存在しません", , "注意")
            Exit Sub
        End If

        ' Process.Start on a text file opens it with whatever program the shell associates with
        ' the extension. The bare name resolves against the current directory, which Button8 and
        ' Button10 restore after their dialogs.
        System.Diagnostics.Process.Start("Readme_rirekikeeper_132.txt")

        Exit Sub
errline:
        MsgBox("エラーが発生しました、アプリケーションを終了します", , "エラー")
        End

    End Sub

    Private Sub MenuItem25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        ' The Chr(13) pairs put a blank line between the two lines of the message.
        MsgBox("鑑賞履歴_Keeper  version 1.3.2" & Chr(13) & Chr(13) & "Copyright 2011.10  Callatec", , "バージョン情報")
    End Sub

    ''' <summary>
    ''' Up and Enter/Down move focus along one fixed chain of fields: ComboBox2, TextBox15,
    ''' TextBox14, ComboBox1, TextBox12, TextBox13, TextBox8, TextBox9, TextBox2, TextBox3,
    ''' TextBox4, TextBox5, ComboBox3. Up steps back along the chain. Each KeyDown handler below
    ''' covers one link of it.
    ''' </summary>
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown

        If e.KeyCode = Keys.Up Then
            TextBox9.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            TextBox3.Focus()
        End If

    End Sub

    Private Sub TextBox3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown

        If e.KeyCode = Keys.Up Then
            TextBox2.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            TextBox4.Focus()
        End If

    End Sub

    Private Sub TextBox4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown

        If e.KeyCode = Keys.Up Then
            TextBox3.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            TextBox5.Focus()
        End If

    End Sub

    Private Sub TextBox5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox5.KeyDown

        If e.KeyCode = Keys.Up Then
            TextBox4.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ComboBox3.Focus()
        End If

    End Sub

    Private Sub TextBox8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox8.KeyDown

        If e.KeyCode = Keys.Up Then
            TextBox13.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            TextBox9.Focus()
        End If

    End Sub

    Private Sub TextBox9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox9.KeyDown

        If e.KeyCode = Keys.Up Then
            TextBox8.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            TextBox2.Focus()
        End If

    End Sub

    ''' <summary>
    ''' In TextBox10, Enter, Up and Down all run the search through Kensaku instead of moving focus,
    ''' so this box is not part of the focus chain.
    ''' </summary>
    Private Sub TextBox10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox10.KeyDown

        On Error GoTo errline
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then

            Kensaku()

        End If

        Exit Sub
errline:
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
        End

    End Sub

    ''' <summary>
    ''' Lets the user pick a picture, shows its bare file name in TextBox9 and draws it straight
    ''' onto PictureBox1. jk is set to 99 only when a file was chosen, so jk = 0 afterwards means
    ''' the dialog was cancelled.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        On Error GoTo errline

        ' The current directory is captured before the dialog and restored after it, since the
        ' dialog can move it to the picked folder. Relative names used elsewhere, such as the
        ' readme and the settings file, depend on it.
        path_aa = System.IO.Directory.GetCurrentDirectory()
        OpenFileDialog1.InitialDirectory = path_aa

        jk = 0

        OpenFileDialog1.Title = "画像ファイルの取得"
        OpenFileDialog1.Filter = "画像ﾌｧｲﾙ(*.bmp/*.jpg/*.gif)|*.bmp;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            jk = 99
            sj = OpenFileDialog1.FileName
            sj = Trim(sj)

            ja = Len(sj)
            jb = 0
            jj = 0

            ' A path under 7 characters gets a beep and an early exit. TextBox9 and the current
            ' picture stay as they were.
            If ja < 7 Then
                Beep()
                Exit Sub
            End If


            ' Finds the position of the last backslash or slash. For C:\img\cat.jpg, ja is 14 and
            ' jb ends at 7, and Mid from position 8 with length 14 - 7 = 7 gives cat.jpg. The
            ' empty-character test cannot fire within 1 to ja.
            For j = 1 To ja
                If Mid(sj, j, 1) = "" Then Exit For
                If Mid(sj, j, 1) = "\" Or Mid(sj, j, 1) = "/" Then jb = j
            Next j

            If jb < 1 Then
                Exit Sub
            End If

            sj = Mid(sj, jb + 1, ja - jb)
            TextBox9.Text = sj

        End If

        ' Cancelled: the picture is forgotten and PictureBox1 is refreshed empty. With
        ' imagedisp_aa at 0, Form1_Paint and PictureBox1_Click no longer redraw it.
        If jk = 0 Then
            sa_graph = ""
            imagedisp_aa = 0
            TextBox9.Text = ""
            jk = 0
            PictureBox1.Refresh()
            Exit Sub
        End If

        System.IO.Directory.SetCurrentDirectory(path_aa)
        path_aa = System.IO.Directory.GetCurrentDirectory()

        ' Only the bare name is kept. FromFile below therefore resolves it against the directory
        ' just restored, not against the folder it was picked from.
        sa_graph = sj
        imagedisp_aa = 0
        ja = 0
        ' InStr gives the position of the first dot. The image is loaded only when that position
        ' is above 1: cat.jpg gives 4, while a name with no dot gives 0.
        ja = InStr(1, sa_graph, ".", CompareMethod.Text)

        PictureBox1.Refresh()
        If ja > 1 Then
            ' The flag is set before loading. If FromFile throws, the error branch then treats the
            ' failure as a bad picture and keeps the application running.
            imagedisp_aa = 1

            ' The picture chosen before is released, unless PictureBox1.Image still holds it.
            If imagemake_aa = 1 And Not imageFile Is PictureBox1.Image Then imageFile.Dispose()
            imageFile = System.Drawing.Image.FromFile(sa_graph)
            ' A drawing made through CreateGraphics is not retained by the control. The Paint and
            ' Click handlers therefore redraw imageFile, and the Graphics is disposed right after
            ' use.
            With PictureBox1.CreateGraphics()
                .DrawImage(imageFile, 0, 0)
                .Dispose()
            End With

            ' Marks that imageFile now holds an image, so the next load may release it.
            imagemake_aa = 1

        End If

        Exit Sub


errline:

        ' Errors raised while imagedisp_aa is 1 are reported as a bad picture file, and display is
        ' switched off. Any other error ends the application.
        If imagedisp_aa = 1 Then
            MsgBox("エラーが発生しました、画像ファイルに誤りがないか確認して下さい", , "エラー")
            imagedisp_aa = 0
        Else
            MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
            End
        End If

    End Sub

    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        On Error GoTo errline

        '１回目は上と合わせて、２つに画像が映るのがしゃくなので、２回目以降に１.”CreateGraphics.DrawImage”で表示
        '２.表示中に起きた時に画像が消えるので”Paint”に記述

        PictureBox1.Refresh()
        ' imageFile is drawn only while imagedisp_aa is 1. Button8 leaves it at 1 only after a
        ' successful load.
        If imagedisp_aa = 1 Then
            With PictureBox1.CreateGraphics()
                .DrawImage(imageFile, 0, 0)
                .Dispose()
            End With
        End If

        Exit Sub
errline:

        Cursor.Current = Cursors.Default

        MsgBox("エラーが発生しました、アプリケーションを終了します", , "エラー")
        End


    End Sub

    ''' <summary>
    ''' Clicking the picture repeats the Paint redraw: Refresh clears the box, then the cached
    ''' imageFile is drawn again at the top-left.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        On Error GoTo errline

        PictureBox1.Refresh()
        If imagedisp_aa = 1 Then
            With PictureBox1.CreateGraphics()
                .DrawImage(imageFile, 0, 0)
                .Dispose()
            End With
        End If

        Exit Sub
errline:

        Cursor.Current = Cursors.Default

        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
        End

    End Sub

    ''' <summary>
    ''' Prints up to 62 rows per page. print_a is the zero-based page index and keeps its value
    ''' between calls, so row j of page print_a is list position j + print_a * 62. That position is
    ''' looked up through dm_lb1_b with a one-based index.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        On Error GoTo errline

        Dim pen2 As New System.Drawing.Pen(Color.FromArgb(0, 0, 0), 1)
        '                                                         線の色              ,       幅

        If kensaku_max < 1 Then
            ' With an empty list nothing is drawn and HasMorePages stays False, so a single blank
            ' page comes out.
            Exit Sub
        End If

        If kensaku_ing = 0 Then
        End If
        If kensaku_ing = 1 Then
        End If

        ' ja is a vertical offset added to every y coordinate. Here it is zero.
        ja = 0
        jb = 0

        For j = 0 To 61

            ' The last page stops at the list's end, as dm_lb1_b holds no record past it.
            If j + (print_a * 62) > kensaku_max - 1 Then Exit For

            If j = 0 Then

                ' The header is drawn once per page, on the first row. Its rule is at y 47, and
                ' data rows start at y 49, spaced 17 apart.
                e.Graphics.DrawString("日付", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 10, 31 + (ja))
                e.Graphics.DrawString("タイトル", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 210, 31 + (ja))
                e.Graphics.DrawString("評価", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 280, 31 + (ja))
                e.Graphics.DrawString("コメント", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 690, 31 + (ja))
                e.Graphics.DrawLine(pen2, 10, 47 + (ja), 764, 47 + (ja))

            End If

            If print_type = 0 Then

                ' On page 1 with j = 0, this reads dm_lb1_b(63).
                jc = dm_lb1_b(j + (print_a * 62) + 1)

                ' The date column is cut to 10 characters and the rating column to 29, to fit
                ' between the x positions 10, 210, 280 and 690.
                saa = Strings.Left(dfile_b(jc), 10)
                e.Graphics.DrawString(saa, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 10, 49 + ((17 * j) + (ja)))
                saa = dfile_c(jc)
                e.Graphics.DrawString(saa, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 210, 49 + ((17 * j) + (ja)))
                saa = Strings.Left(dfile_g(jc), 29)
                e.Graphics.DrawString(saa, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 280, 49 + ((17 * j) + (ja)))
                saa = dfile_h(jc)
                e.Graphics.DrawString(saa, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 690, 49 + ((17 * j) + (ja)))

            End If

            If print_type = 1 Then

                ' print_type 1 prints only a colon just left of each column start, not the data,
                ' giving ruled rows of the same count.
                e.Graphics.DrawString(":", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 9, 49 + ((17 * j) + (ja)))
                e.Graphics.DrawString(":", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 209, 49 + ((17 * j) + (ja)))
                e.Graphics.DrawString(":", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 279, 49 + ((17 * j) + (ja)))
                e.Graphics.DrawString(":", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 689, 49 + ((17 * j) + (ja)))

            End If

            If j > 0 Then
                ' Each row after the first gets a rule above it. Row 0 uses the header rule.
                e.Graphics.DrawLine(pen2, 10, 47 + ((j * 17)) + (ja), 764, 47 + ((j * 17)) + (ja))
            End If
        Next j

        ' After a full page j is 62, so this closing rule falls at y = 47 + 62 * 17 = 1101.
        e.Graphics.DrawLine(pen2, 10, 47 + ((j * 17)) + (ja), 764, 47 + ((j * 17)) + (ja))
        pen2.Dispose()

        ' print_b becomes 1 once the rows printed so far reach kensaku_max, and the next print
        ' starts again at page 0. For 100 rows, page 1 gives 38 + 62 = 100 > 99. Otherwise the
        ' next page is asked for.
        If j + (print_a * 62) > kensaku_max - 1 Then
            print_b = 1
            print_a = 0
            Exit Sub
        End If
        print_a = print_a + 1
        ' HasMorePages makes the print system raise PrintPage again, now with the incremented
        ' print_a.
        e.HasMorePages = True

        Exit Sub
errline:
        Cursor.Current = Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
        End

    End Sub

    Private Sub TextBox12_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox12.KeyDown

        If e.KeyCode = Keys.Up Then
            ComboBox1.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            TextBox13.Focus()
        End If


    End Sub

    Private Sub TextBox13_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox13.KeyDown

        If e.KeyCode = Keys.Up Then
            TextBox12.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            TextBox8.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Saves the window position and size, the list height, the panel widths, the colour and grid
    ''' choices, the background colour parts and the column widths. They go into record 1 of a
    ''' settings file in the current directory, overwriting what was there.
    ''' </summary>
    Private Sub MenuItem27_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        On Error GoTo errline
        Cursor.Current = Cursors.WaitCursor


        xp = Me.Left
        yp = Me.Top
        xs = Me.Width
        ys = Me.Height

        jm = ListView1.Height
        panel2_width = Panel2.Width

        colu_0 = ListView1.Columns.Item(0).Width
        colu_1 = ListView1.Columns.Item(1).Width
        colu_2 = ListView1.Columns.Item(2).Width
        colu_3 = ListView1.Columns.Item(3).Width
        colu_4 = ListView1.Columns.Item(4).Width
        colu_5 = ListView1.Columns.Item(5).Width
        colu_6 = ListView1.Columns.Item(6).Width
        colu_7 = ListView1.Columns.Item(7).Width
        colu_8 = ListView1.Columns.Item(8).Width


        Dim dat As Person3
        Dim dataLong As Long
        Dim iFileNo As Integer
        ' The length of Person3 sets the Random-mode record length, so FilePut writes the whole
        ' structure as one record. Any reader of the file has to use the same structure to get the
        ' fields back.
        dataLong = Len(dat)
        iFileNo = FreeFile()
        FileOpen(iFileNo, "rirekikeepsx_11.setdat", OpenMode.Random, , , dataLong)

        dat.ID = 1
        ' Every value is stored as text through Str, so non-negative numbers carry a leading
        ' space: Str(120) is " 120".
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
        ' setNamec9 to setNamec14 always get the fixed text "8 " instead of measured widths.
        ' setNamec15 holds the width of Panel3.
        dat.setNamec9 = "8 "
        dat.setNamec10 = "8 "
        dat.setNamec11 = "8 "
        dat.setNamec12 = "8 "
        dat.setNamec13 = "8 "
        dat.setNamec14 = "8 "
        dat.setNamec15 = Str(Panel3.Width)


        FilePut(iFileNo, dat, 1)
        FileClose(iFileNo)

        Cursor.Current = Cursors.Default

        Exit Sub
errline:
        Cursor.Current = Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
        End
    End Sub

    ''' <summary>
    ''' Same pick-and-restore-directory flow as Button8, but for a media file. The full trimmed
    ''' path, not only the name, goes into TextBox16 for Button11 to launch.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        On Error GoTo errline

        path_aa = System.IO.Directory.GetCurrentDirectory()
        OpenFileDialog1.InitialDirectory = path_aa

        jk = 0

        OpenFileDialog1.Title = "ビデオファイルの取得"
        OpenFileDialog1.Filter = "wm/wmx/wmp/wmv/wvxﾌｧｲﾙ(*.w*)|*.w*|aviﾌｧｲﾙ(*.avi)|*.avi|vodﾌｧｲﾙ(*.vod)|*.vod|mpeg系ﾌｧｲﾙ(*.m*)|*.m*|asf/asxﾌｧｲﾙ(*.as*)|*.as*|ivfﾌｧｲﾙ(*.ivf)|*.ivf|全ﾌｧｲﾙ(*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            jk = 99
            sj = OpenFileDialog1.FileName
            sj = Trim(sj)

            ja = Len(sj)
            jb = 0
            jj = 0

            If ja < 7 Then
                Beep()
                Exit Sub
            End If


            For j = 1 To ja
            Next j

            TextBox16.Text = sj

        End If

        ' Cancelling clears TextBox16 and also resets sa_graph and imagedisp_aa. This turns off
        ' the picture redraw, and PictureBox1 is refreshed empty.
        If jk = 0 Then
            sa_graph = ""
            imagedisp_aa = 0
            TextBox16.Text = ""
            jk = 0
            PictureBox1.Refresh()
            Exit Sub
        End If

        System.IO.Directory.SetCurrentDirectory(path_aa)
        path_aa = System.IO.Directory.GetCurrentDirectory()

        Exit Sub

errline:
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
        End
    End Sub

    ''' <summary>
    ''' Opens whatever TextBox16 names with the shell's default handler, either a web address or an
    ''' existing local file.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        On Error GoTo errline

        mediaplay_aa = Trim(TextBox16.Text)

        j = Len(mediaplay_aa)
        ' Anything under 8 characters is refused. For example, a:\x.avi has exactly 8 characters
        ' and passes.
        If j < 8 Then
            MsgBox("映像、曲ファイル、又は、Webページアドレスの指定が不正です", , "注意")
            Exit Sub
        End If

        ' A value starting with http: skips the existence check and goes straight to
        ' Process.Start. Anything else must name an existing file, found relative to the current
        ' directory if it is not a full path.
        If Strings.Left(mediaplay_aa, 5) = "http:" Then
        Else
            sj = File.Exists(mediaplay_aa)
            If sj = "False" Then
                MsgBox("映像、曲ファイルのフォルダー/ファイルの指定が不正です", , "注意")
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        System.Diagnostics.Process.Start(mediaplay_aa)
        Cursor.Current = Cursors.Default
        Exit Sub

errline:
        Cursor.Current = Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), , "エラー")
        End

    End Sub

    Private Sub TextBox14_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox14.KeyDown
        If e.KeyCode = Keys.Up Then
            TextBox15.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ComboBox1.Focus()
        End If
    End Sub

    Private Sub TextBox15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox15.KeyDown
        If e.KeyCode = Keys.Up Then
            ComboBox2.Focus()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            TextBox14.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens a fixed web page through the shell. The wait cursor covers only the launch call.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        On Error GoTo errline

        Cursor.Current = Cursors.WaitCursor
        Process.Start("http://callatecjapan.example/index.html")
        Cursor.Current = Cursors.Default

        Exit Sub
errline:
        Cursor.Current = Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します", , "エラー")
        End

    End Sub

    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click

        On Error GoTo errline

        path_aa = System.IO.Directory.GetCurrentDirectory()

        ' Opens Explorer on the current directory, which holds the settings file and readme. The
        ' path is wrapped in quotes so a path with spaces stays a single argument.
        System.Diagnostics.Process.Start("explorer.exe", """" & path_aa & """")

        Exit Sub
errline:
        MsgBox("エラーが発生しました、アプリケーションを終了します", , "エラー")
        End


    End Sub


End Class
