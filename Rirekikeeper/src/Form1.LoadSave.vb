' Loads the viewing-history list and window settings at startup, then saves title entries back to
' the same fixed-length random-access data file. At load, each of the 3000 record slots is read
' into the parallel dfile_a..dfile_q arrays and shown as one ListView row, so row r always shows
' slot r+1. The three save handlers copy the entry boxes into one slot, pad the title to a fixed
' display width, write that single record with FilePut, and rebuild the matching ListView row from
' the arrays. Any error not handled otherwise shows a message with Err.Number and ends the
' application.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' ロード時
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' リストデータ保存ファイル名
        Dim file_a As Person
        ' 設定ファイル
        Dim file_b As Person2
        ' 設定ファイル
        Dim file_c As Person3
        ' エラー時の処理
        ' Error
        On Error GoTo err_syori
        ' マウスポインタをビジー状態にする
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' 履歴保存ファイルをセット
        dat_filename = "鑑賞履歴" & ".rirekik13dat"
        ' 表題の更新
        Me.Text = dat_filename & " - 鑑賞履歴_Keeper"
        ' 画面ロード時のカレントパス
        path_aa = Directory.GetCurrentDirectory()
        ' path_aa keeps the startup directory, and the password, settings and data files are
        ' opened by bare name, so they resolve against this directory.
        Directory.SetCurrentDirectory(path_aa)
        ' -------------------------------------------

        ' -------------------------------------------
        Dim filen11 As Integer
        Dim len11 As Long
        Dim filen21 As Integer
        Dim rec_no As Integer
        Dim len21 As Long
        ' パスワード読み込み 
        len11 = Len(file_b)
        ' FreeFile gives an unused file number; the record length taken from Len(file_b) makes
        ' record 1 line up with the Person2 layout.
        filen11 = FreeFile()
        FileOpen(filen11, "Rpassword.dat", OpenMode.Random, , , len11)
        FileGet(filen11, file_b, 1)
        rpass_aa = file_b.FirstName
        FileClose(filen11)
        ' 暗号コードを直接書き込んだ場合の対応
        If rpass_aa = "5823KU7" Or rpass_aa = "17A5608" Then
            ' rpass_qaa becomes 1 only when the stored value equals one of the two fixed codes;
            ' while it stays 0, the save handlers show a request message but still go on to save.
            rpass_qaa = 1
        End If
        ' -------------------------------------------
        ' 利用者カウント数
        riyoukingoukei = 0
        ' 設定ファイルの読込み
        len21 = Len(file_c)
        filen21 = FreeFile()
        rec_no = 1
        ' Only record 1 of the settings file is used; its fields arrive as strings and are
        ' converted to numbers further down.
        FileOpen(filen21, "rirekikeepsx_11.setdat", OpenMode.Random, , , len21)
        FileGet(filen21, file_c, rec_no)
        ' 読込データを転記
        sxp = file_c.setNamea
        ' 左位置（ｘ）=
        syp = file_c.setNameb
        ' 上位置（ｙ）=
        sxs = file_c.setNamec
        ' 幅（ｘ）=
        sys = file_c.setNamed
        ' 高さ（ｙ）=
        sfore_r = file_c.setNamee
        ' r
        sfore_g = file_c.setNamef
        ' g
        sfore_b = file_c.setNameg
        ' b
        sback_r = file_c.setNameh
        ' r
        sback_g = file_c.setNamei
        ' g
        sback_b = file_c.setNamej
        ' b
        sgline_aa = file_c.setNamek
        ' グリッド線
        colu_0 = CInt(file_c.setNamec0)
        ' CInt on a field that cannot be read as a number raises an error, which sends control to
        ' err_syori and ends the application.
        colu_1 = CInt(file_c.setNamec1)
        colu_2 = CInt(file_c.setNamec2)
        colu_3 = CInt(file_c.setNamec3)
        colu_4 = CInt(file_c.setNamec4)
        colu_5 = CInt(file_c.setNamec5)
        colu_6 = CInt(file_c.setNamec6)
        colu_7 = CInt(file_c.setNamec7)
        colu_8 = CInt(file_c.setNamec8)
        colu_9 = CInt(file_c.setNamec9)
        colu_10 = CInt(file_c.setNamec10)
        colu_11 = CInt(file_c.setNamec11)
        colu_12 = CInt(file_c.setNamec12)
        colu_13 = CInt(file_c.setNamec13)
        colu_14 = CInt(file_c.setNamec14)
        colu_15 = CInt(file_c.setNamec15)
        ' データファイルをクローズ
        FileClose(filen21)
        ' 初期化
        sac = ""
        ' リスト表示
        ListBox1.Items.Clear()
        ' -------------------------------------------
        ' データファイルの読込み
        len11 = Len(file_a)
        filen11 = FreeFile()
        ' The record length comes from Len(file_a), so the Person layout fixes where each record
        ' sits; changing that structure shifts every record in files that already exist.
        FileOpen(filen11, dat_filename, OpenMode.Random, , , len11)
        rec_no = 1
        ' Every one of the 3000 slots is read whether it is empty or not, and array index rec_no
        ' matches file record number rec_no.
        Do
            ' 変数の初期化		
            saa = ""
            FileGet(filen11, file_a, rec_no)
            ' 読込データを転記
            saa = file_a.Namea
            sac = file_a.Namec
            dfile_a(rec_no) = file_a.Namea
            dfile_b(rec_no) = file_a.Nameb
            dfile_c(rec_no) = file_a.Namec
            dfile_d(rec_no) = file_a.Named
            dfile_e(rec_no) = file_a.Namee
            dfile_f(rec_no) = file_a.Namef
            dfile_g(rec_no) = file_a.Nameg
            dfile_h(rec_no) = file_a.Nameh
            dfile_i(rec_no) = file_a.Namei
            dfile_j(rec_no) = file_a.Namej
            dfile_k(rec_no) = file_a.Namek
            dfile_l(rec_no) = file_a.Namel
            dfile_m(rec_no) = file_a.Namem
            dfile_n(rec_no) = file_a.Namen
            dfile_o(rec_no) = file_a.Nameo
            dfile_p(rec_no) = file_a.Namep
            dfile_q(rec_no) = file_a.Nameq
            ' j is the padding after the number, so numbers of different widths line up; for
            ' example "7" gets 4 spaces, "42" gets 3, "512" gets 2, and 1000 or more gets 1.
            j = 1
            ja = CInt(Val(saa))
            If ja < 10 Then
                j = 4
            End If
            If ja > 9 And ja < 100 Then
                j = 3
            End If
            If ja > 99 And ja < 1000 Then
                j = 2
            End If

            ' Str puts a leading space before a positive number, so Trim is needed before the
            ' padding is added.
            saa = Str(ja)
            saa = Trim(saa)
            saa = saa & Space(j)
            ' The list string is the padded number, the Namec value, one space, the Namee value,
            ' then the Namec value again; it is stored in both sa and sb.
            saa = saa & sac & Space(1) & dfile_e(rec_no)
            saa = saa & sac
            sa(rec_no) = saa
            sb(rec_no) = saa
            ' 利用回数
            riyoukingoukei = riyoukingoukei + Val(dfile_l(rec_no))
            ' Val reads a blank or non-numeric Namel as 0, so empty slots add nothing to the usage
            ' total.
            dm_lb1_b(rec_no) = dfile_a(rec_no)
            rec_no = rec_no + 1
        Loop Until rec_no > 3000
        FileClose(filen11)
        ' -------------------------------------------
        j = 1
        ' One ListView row is added for every slot, empty or not, so row j-1 shows slot j; the
        ' save handlers depend on this mapping. The 11 columns hold fields a, b, c, d, e, f, g, j,
        ' l, p and q in that order.
        Do
            ListView1.Items.Add(dfile_a(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_b(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_c(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_d(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_e(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_f(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_g(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_j(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_l(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_p(j))
            ListView1.Items.Item(j - 1).SubItems.Add(dfile_q(j))
            j = j + 1
        Loop Until j > 3000
        ' Window position and size are set only after the list is filled.
        Menu = MainMenu1
        '------------------------------------

        ' 座標セット 
        xp = CInt(Val(sxp))
        ' 左位置（ｘ）=
        yp = CInt(Val(syp))
        ' 上位置（ｙ）=
        xs = CInt(Val(sxs))
        ' 幅（ｘ）=
        ys = CInt(Val(sys))
        ' 高さ（ｙ）=
        lvset_aa = CInt(Val(sfore_r))
        gline_aa = CInt(Val(sgline_aa))
        ' 座標調整
        Me.Left = xp
        Me.Top = yp
        Me.Width = xs
        Me.Height = ys
        '------------------------------------
        ' カラム調整
        jm = CInt(Val(sfore_g))
        ' The settings fields named as foreground colours are used here as the Panel1 height and
        ' Panel2 width, and sfore_r above as the colour mode flag.
        Panel1.Height = jm
        jm = CInt(Val(sfore_b))
        Panel2.Width = jm

        ' Only the first nine column widths are taken from the settings record; Panel3 takes its
        ' width from colu_15.
        ListView1.Columns(0).Width = colu_0
        ListView1.Columns(1).Width = colu_1
        ListView1.Columns(2).Width = colu_2
        ListView1.Columns(3).Width = colu_3
        ListView1.Columns(4).Width = colu_4
        ListView1.Columns(5).Width = colu_5
        ListView1.Columns(6).Width = colu_6
        ListView1.Columns(7).Width = colu_7
        ListView1.Columns(8).Width = colu_8
        Panel3.Width = colu_15
        ' グリッド表示
        'グリッドセット
        If gline_aa = 1 Then
            ' A value of 1 turns the grid off and moves the check mark to the second menu item;
            ' any other value leaves the designer defaults.
            ListView1.GridLines = False
            MenuItem18.Checked = False
            MenuItem19.Checked = True
        End If
        ' 色セット
        If lvset_aa = 1 Then
            MenuItem21.Checked = False
            MenuItem22.Checked = True
            ' Mode 1 shows green text on a black background; any other value keeps the designer
            ' colours.
            ListView1.BackColor = System.Drawing.Color.FromArgb(0, 0, 0)
            ListView1.ForeColor = System.Drawing.Color.FromArgb(0, 255, 0)
        End If
        ' The total from the load loop is shown as text; Str adds a leading space to non-negative
        ' numbers.
        TextBox17.Text = Str(riyoukingoukei)
        ' マウスポインタを元の状態に戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Button2 stays disabled until some other handler turns it on.
        kensaku_max = 3000
        Button2.Enabled = False
        Exit Sub
        ' ----------------------------------------
err_syori:
        ' Any failure during load, such as a missing file or a bad number, arrives here; End stops
        ' the whole application after the message.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' 異常処理
        MsgBox("エラーが発生しました、アプリケーションを終了します。[rirekikeep_13.rirekik13dat]ファイルが存在するか確認して下さい" & Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub

    ' 新規登録ボタン 
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' リストデータ保存ファイル名
        Dim file_a As Person
        ' エラー処理
        ' Error
        On Error GoTo err_syori
        ' 新規で登録する
        ' エントリーのチェック
        ' 題名入力
        sae = TextBox3.Text
        ' 題名がセットされているか
        If sae = "" Then
            ' Only an empty title is refused here; a title made only of spaces passes this check.
            MsgBox("タイトルが必要です", MsgBoxStyle.OkOnly, "メッセージ")
            Exit Sub
        End If
        ' パスワードを設定している場合はパスワードの真偽チェック  
        If rpass_qaa = 0 Then
            ' The message only asks for a password; saving carries on after it.
            MsgBox("パスワードが設定されていません、パスワードは当方のWebサイトに掲載されています", MsgBoxStyle.OkOnly, "パスワード設定のお願い")
        End If

        ' 空き領域を検索する
        sae = ""
        je = 0
        i = 1
        ' The first slot whose first 9 title characters are empty or all spaces counts as free, so
        ' if slots 1 to 4 are used and slot 5 is blank, je becomes 5.
        Do
            sac = Mid(dfile_c(i), 1, 9)
            ' 空き領域
            If sac = "" Or sac = "         " Then
                sae = "ok"
                je = i
                Exit Do
            End If
            i = i + 1
        Loop Until i > 3000
        ' je stays 0 only when all 3000 slots hold a title, and then nothing is saved.
        If sae = "" Or je = 0 Then
            MsgBox("新規に保存する事が出来ません", MsgBoxStyle.OkOnly, "メッセージ")
            Exit Sub
        End If
        ' 空き領域にしてんする.. 
        ' IDセット 
        TextBox1.Text = dfile_a(je)
        ' リスト rec ファイル処理
        dfile_b(je) = TextBox2.Text
        dfile_c(je) = TextBox3.Text
        dfile_d(je) = TextBox4.Text
        dfile_e(je) = TextBox5.Text
        dfile_f(je) = ComboBox3.Text
        dfile_g(je) = ComboBox2.Text
        dfile_h(je) = TextBox8.Text
        dfile_i(je) = TextBox9.Text
        dfile_j(je) = ComboBox1.Text
        dfile_k(je) = TextBox12.Text
        dfile_l(je) = TextBox13.Text
        dfile_m(je) = TextBox14.Text
        dfile_n(je) = TextBox15.Text
        dfile_o(je) = TextBox16.Text
        dfile_p(je) = TextBox7.Text
        dfile_q(je) = TextBox11.Text
        ' 文字数調整
        sja = dfile_c(je)
        ' 全角カナに変換
        sjb = StrConv(sja, VbStrConv.Wide, 0)
        ' Converting the title to wide characters makes the width check below count most
        ' characters as 2.
        dfile_c(je) = sjb
        j = je
        sja = dfile_c(j)
        ' jh counts characters with a code from 0 to 255, which count as 1; every other character
        ' counts as 2.
        jaa = Len(sja)
        jg = 0
        jh = 0
        For jf = 1 To jaa
            jg = AscW(Mid(sja, jf, 1))
            If jg > -1 And jg < 256 Then
                jh = jh + 1
            End If
        Next jf
        ' 数字は１文字として、全角で半角をカウント
        ' 全角は５０文字まで
        jaa = (50 - 5) * 2 - (jaa * 2 - jh)
        ' 余分なスペース数
        If jaa < 0 Then
            ' The padded width is 90 half-width units: 45 wide characters give 90-90=0 spaces, 46
            ' give -2 and are refused, and "ABC" gives 90-(6-3)=87 spaces.
            MsgBox("タイトルの入力数が多すぎます、全角の入力数は" & "45" & "文字までです", MsgBoxStyle.OkOnly, "注意")
            Exit Sub
        End If
        ' After padding, every saved title has the same display width, so the columns that follow
        ' it line up.
        dfile_c(j) = dfile_c(j) & Space(jaa)
        ' マウスポインタをビジー状態にする
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim filena_a As Integer
        Dim len_a As Long
        ' The record length must be Len(file_a), the same as at load, or the record would be
        ' written at the wrong offset.
        len_a = Len(file_a)
        filena_a = FreeFile()
        Dim rec_no As Integer
        rec_no = j
        FileOpen(filena_a, dat_filename, OpenMode.Random, , , len_a)
        ' 新規登録
        file_a.ID = rec_no
        file_a.Namea = dfile_a(j)
        file_a.Nameb = dfile_b(j)
        file_a.Namec = dfile_c(j)
        file_a.Named = dfile_d(j)
        file_a.Namee = dfile_e(j)
        file_a.Namef = dfile_f(j)
        file_a.Nameg = dfile_g(j)
        file_a.Nameh = dfile_h(j)
        file_a.Namei = dfile_i(j)
        file_a.Namej = dfile_j(j)
        file_a.Namek = dfile_k(j)
        file_a.Namel = dfile_l(j)
        file_a.Namem = dfile_m(j)
        file_a.Namen = dfile_n(j)
        file_a.Nameo = dfile_o(j)
        file_a.Namep = dfile_p(j)
        file_a.Nameq = dfile_q(j)
        ' 上書き保存
        FilePut(filena_a, file_a, rec_no)
        ' Because load added one row per slot, slot j is shown in row j-1, and that row is rebuilt
        ' in the same 11-column order used at load.
        FileClose(filena_a)
        ' 結果のレコード番号セット
        fileno_aa = j
        ' ListView のセット
        ' Index info
        itino_aa = j - 1
        ' Record clear
        ListView1.Items().Item(itino_aa).SubItems.Clear()
        ' Column 1
        ListView1.Items.Item(itino_aa).Text = dfile_a(fileno_aa)
        'Column 2
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_b(fileno_aa))
        'Column 3
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_c(fileno_aa))
        ' Column 4
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_d(fileno_aa))
        ' Column 5
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_e(fileno_aa))
        ' Column 6
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_f(fileno_aa))
        ' Column 7
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_g(fileno_aa))
        ' Column 8
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_j(fileno_aa))
        ' Column 9
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_l(fileno_aa))
        ' Column 10
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_p(fileno_aa))

        ' Column 11
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_q(fileno_aa))
        ' マウスポインタを元の状態に戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
' Any error after the checks ends the application; a failure can come after the arrays were
' changed but before the row was rebuilt.
err_syori:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' 異常処理
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub

    ' 上書き保存
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' リストデータ保存ファイル名
        Dim file_a As Person
        ' エラー処理
        ' Error
        On Error GoTo err_syori
        ' エントリーのチェック
        ' 題名入力
        sae = TextBox3.Text
        ' 題名がセットされているか
        If sae = "" Then
            MsgBox("タイトルが必要です", MsgBoxStyle.OkOnly, "メッセージ")
            Exit Sub
        End If
        ' 上書き時はＩＤが必要です  
        sae = TextBox1.Text
        ' Val reads only the leading number, so " 12" and "12abc" both give 12.
        j = CInt(Val(sae))
        ' ＩＤが設定されていない
        If Val(sae) < 1 Then
            ' An ID below 1 means no record is loaded, so the user is sent to the new-entry
            ' button.
            MsgBox("上書き保存が出来ません、[新規保存]を選択して下さい", MsgBoxStyle.OkOnly, "メッセージ")
            Exit Sub
        End If
        ' パスワードを設定している場合はパスワードの真偽チェック  
        If rpass_qaa = 0 And j > 20 Then
            ' Only slots above 20 show this message, and saving carries on after it.
            MsgBox("パスワードが設定されていません、パスワードは当方のWebサイトに掲載されています", MsgBoxStyle.OkOnly, "パスワード設定のお願い")
        End If
        saa = sae
        dfile_b(j) = TextBox2.Text
        dfile_c(j) = TextBox3.Text
        dfile_d(j) = TextBox4.Text
        dfile_e(j) = TextBox5.Text
        dfile_f(j) = ComboBox3.Text
        dfile_g(j) = ComboBox2.Text
        dfile_h(j) = TextBox8.Text
        dfile_i(j) = TextBox9.Text
        dfile_j(j) = ComboBox1.Text
        dfile_k(j) = TextBox12.Text
        dfile_l(j) = TextBox13.Text
        dfile_m(j) = TextBox14.Text
        dfile_n(j) = TextBox15.Text
        dfile_o(j) = TextBox16.Text
        dfile_p(j) = TextBox7.Text
        dfile_q(j) = TextBox11.Text
        ' 文字数調整
        sja = dfile_c(j)
        ' Unlike Button1, this handler does not convert the title to wide characters, so
        ' half-width characters count as 1 and up to 90 of them fit.
        jaa = Len(sja)
        jg = 0
        jh = 0
        For jf = 1 To jaa
            jg = AscW(Mid(sja, jf, 1))
            If jg > -1 And jg < 256 Then
                jh = jh + 1
            End If
        Next jf
        ' 数字は１文字として、全角で半角をカウント
        ' 全角は５０文字まで
        jaa = (50 - 5) * 2 - (jaa * 2 - jh)
        ' 余分なスペース数
        If jaa < 0 Then
            MsgBox("タイトルの入力数が多すぎます、全角の入力数は" & "45" & "文字までです", MsgBoxStyle.OkOnly, "注意")
            Exit Sub
        End If
        ' The padding keeps the same fixed width as in Button1, so a title saved here lines up
        ' with new entries.
        dfile_c(j) = dfile_c(j) & Space(jaa)
        ' マウスポインタをビジー状態にする
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim filena_a As Integer
        Dim len_a As Long
        len_a = Len(file_a)
        filena_a = FreeFile()
        Dim rec_no As Integer
        rec_no = j
        ' The record is written at slot j, which is the number in the ID box and not the row
        ' selected in the list.
        FileOpen(filena_a, dat_filename, OpenMode.Random, , , len_a)
        file_a.ID = rec_no
        file_a.Namea = dfile_a(j)
        file_a.Nameb = dfile_b(j)
        file_a.Namec = dfile_c(j)
        file_a.Named = dfile_d(j)
        file_a.Namee = dfile_e(j)
        file_a.Namef = dfile_f(j)
        file_a.Nameg = dfile_g(j)
        file_a.Nameh = dfile_h(j)
        file_a.Namei = dfile_i(j)
        file_a.Namej = dfile_j(j)
        file_a.Namek = dfile_k(j)
        file_a.Namel = dfile_l(j)
        file_a.Namem = dfile_m(j)
        file_a.Namen = dfile_n(j)
        file_a.Nameo = dfile_o(j)
        file_a.Namep = dfile_p(j)
        file_a.Nameq = dfile_q(j)
        ' 上書き保存
        FilePut(filena_a, file_a, rec_no)
        FileClose(filena_a)
        ' The No. box may name another record than the chosen row, so the row that shows record j,
        ' where the list shows it, is the one refreshed.
        For jf = 0 To ListView1.Items.Count - 1
            If Val(ListView1.Items(jf).Text) = j Then itino_aa = jf : fileno_aa = j
        Next jf
        ' ListView のセット
        ' Record clear
        ListView1.Items().Item(itino_aa).SubItems.Clear()
        ' Column 1
        ListView1.Items.Item(itino_aa).Text = dfile_a(fileno_aa)
        'Column 2
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_b(fileno_aa))
        'Column 3
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_c(fileno_aa))
        ' Column 4
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_d(fileno_aa))
        ' Column 5
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_e(fileno_aa))
        ' Column 6
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_f(fileno_aa))
        ' Column 7
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_g(fileno_aa))
        ' Column 8
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_j(fileno_aa))
        ' Column 9
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_l(fileno_aa))
        ' Column 10
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_p(fileno_aa))
        ' Column 11
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_q(fileno_aa))


        ' マウスポインタを元の状態に戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
err_syori:
        ' Errors here, including a slot number outside the arrays, end the application.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' 異常処理
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub

    ' 上書き保存
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' リストデータ保存ファイル名
        Dim file_a As Person
        ' エラー処理
        ' Error
        On Error GoTo err_syori
        ' エントリーのチェック
        ' 選択されたリストのレコード番号の取得
        err_hatusei_aa = 1
        ' SelectedIndices(0) raises an error when no row is selected; the flag set just before
        ' lets err_syori treat that as a warning.
        itino_aa = ListView1.SelectedIndices(0)
        TextBox1.Text = ListView1.Items(itino_aa).Text
        ' The row's first column holds the record's Namea value, and that value is used as the
        ' slot number.
        fileno_aa = CInt(Val(TextBox1.Text))
        ' The flag is cleared once a row has been read, so later errors take the normal path that
        ' ends the application.
        err_hatusei_aa = 0
        sab = Str(fileno_aa)
        j = CInt(Val(sab))
        ' The clamp to 1 is replaced at the next read of TextBox1, where an ID below 1 is refused.
        If j < 1 Then
            j = 1
        End If
        TextBox1.Text = sab
        ' 題名入力
        sae = TextBox3.Text
        ' 題名がセットされているか
        If sae = "" Then
            MsgBox("タイトルが必要です", MsgBoxStyle.OkOnly, "メッセージ")
            Exit Sub
        End If
        ' 上書き時はＩＤが必要です  
        sae = TextBox1.Text
        ' sab comes from Str and has a leading space, which Val ignores when it is read back here.
        j = CInt(Val(sae))
        ' ＩＤが設定されていない
        If Val(sae) < 1 Then
            MsgBox("上書き保存が出来ません、[新規保存]を選択して下さい", MsgBoxStyle.OkOnly, "メッセージ")
            Exit Sub
        End If
        ' パスワードを設定している場合はパスワードの真偽チェック  
        If rpass_qaa = 0 And j > 20 Then
            MsgBox("パスワードが設定されていません、パスワードは当方のWebサイトに掲載されています", MsgBoxStyle.OkOnly, "パスワード設定のお願い")
        End If
        saa = sae
        dfile_b(j) = TextBox2.Text
        dfile_c(j) = TextBox3.Text
        dfile_d(j) = TextBox4.Text
        dfile_e(j) = TextBox5.Text
        dfile_f(j) = ComboBox3.Text
        dfile_g(j) = ComboBox2.Text
        dfile_h(j) = TextBox8.Text
        dfile_i(j) = TextBox9.Text
        dfile_j(j) = ComboBox1.Text
        dfile_k(j) = TextBox12.Text
        dfile_l(j) = TextBox13.Text
        dfile_m(j) = TextBox14.Text
        dfile_n(j) = TextBox15.Text
        dfile_o(j) = TextBox16.Text
        dfile_p(j) = TextBox7.Text
        dfile_q(j) = TextBox11.Text
        ' 文字数調整
        sja = dfile_c(j)
        jaa = Len(sja)
        jg = 0
        jh = 0
        For jf = 1 To jaa
            jg = AscW(Mid(sja, jf, 1))
            If jg > -1 And jg < 256 Then
                jh = jh + 1
            End If
        Next jf
        ' 数字は１文字として、全角で半角をカウント
        ' 全角は５０文字まで
        jaa = (50 - 5) * 2 - (jaa * 2 - jh)
        ' 余分なスペース数
        If jaa < 0 Then
            MsgBox("タイトルの入力数が多すぎます、全角の入力数は" & "45" & "文字までです", MsgBoxStyle.OkOnly, "注意")
            Exit Sub
        End If
        dfile_c(j) = dfile_c(j) & Space(jaa)
        ' マウスポインタをビジー状態にする
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim filena_a As Integer
        Dim len_a As Long
        len_a = Len(file_a)
        filena_a = FreeFile()
        Dim rec_no As Integer
        rec_no = j
        ' The row rebuilt below is the selected row itino_aa, filled from slot fileno_aa, which
        ' matches j whenever the ID is 1 or more.
        FileOpen(filena_a, dat_filename, OpenMode.Random, , , len_a)
        file_a.ID = rec_no
        file_a.Namea = dfile_a(j)
        file_a.Nameb = dfile_b(j)
        file_a.Namec = dfile_c(j)
        file_a.Named = dfile_d(j)
        file_a.Namee = dfile_e(j)
        file_a.Namef = dfile_f(j)
        file_a.Nameg = dfile_g(j)
        file_a.Nameh = dfile_h(j)
        file_a.Namei = dfile_i(j)
        file_a.Namej = dfile_j(j)
        file_a.Namek = dfile_k(j)
        file_a.Namel = dfile_l(j)
        file_a.Namem = dfile_m(j)
        file_a.Namen = dfile_n(j)
        file_a.Nameo = dfile_o(j)
        file_a.Namep = dfile_p(j)
        file_a.Nameq = dfile_q(j)
        ' 上書き保存
        FilePut(filena_a, file_a, rec_no)
        FileClose(filena_a)
        ' ListView のセット
        ' Record clear
        ListView1.Items().Item(itino_aa).SubItems.Clear()
        ' Column 1
        ListView1.Items.Item(itino_aa).Text = dfile_a(fileno_aa)
        'Column 2
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_b(fileno_aa))
        'Column 3
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_c(fileno_aa))
        ' Column 4
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_d(fileno_aa))
        ' Column 5
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_e(fileno_aa))
        ' Column 6
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_f(fileno_aa))
        ' Column 7
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_g(fileno_aa))
        ' Column 8
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_j(fileno_aa))
        ' Column 9
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_l(fileno_aa))
        ' Column 10
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_p(fileno_aa))
        ' Column 11
        ListView1.Items.Item(itino_aa).SubItems.Add(dfile_q(fileno_aa))
        ' Button2 is disabled again after a save from the selected row.
        Button2.Enabled = False
        ' マウスポインタを元の状態に戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
err_syori:
        ' With the flag set, the only error possible is the missing selection, so the handler
        ' warns and returns without ending the application.
        If err_hatusei_aa = 1 Then
            MsgBox("リストが選択されていません", MsgBoxStyle.OkOnly, "注意")
            err_hatusei_aa = 0
            Exit Sub
        End If
        ' Any other error during the save ends the application after the message.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' 異常処理
        MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
        End
    End Sub

End Class
