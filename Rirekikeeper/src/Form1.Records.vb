' Defines the fixed-length record layouts used with random-access data files, plus the form's
' event handlers. Person fixes each field's width so that Len and FilePut give one constant record
' size, and the shift-down handler relies on this to rewrite records in place. That handler moves
' records DNo..2999 in the shared dfile_a..dfile_q arrays up one slot, writes the changed range
' back to dat_filename, and then redraws the matching ListView rows. The other handlers launch an
' external password tool, move focus between inputs, copy the calendar date into text boxes,
' resize the form and fill preset values.
Option Strict On
Option Explicit On 

Imports System

Partial Public Class Form1

    Inherits System.Windows.Forms.Form

#Region " ランダムアクセスファイルを扱うため必要な構造体の定義 "

    ''' <summary>
    ''' Main record layout; Len of this structure is the record length passed to FileOpen, so
    ''' changing any VBFixedString width changes the record size and misreads files written with the
    ''' old layout.
    ''' </summary>
    Structure Person
        Dim ID As Integer
        <VBFixedString(5)> Public Namea As String   '作品No.
        <VBFixedString(10)> Public Nameb As String  '視聴Type
        <VBFixedString(90)> Public Namec As String  '作品名
        <VBFixedString(130)> Public Named As String '鑑賞時の記録
        <VBFixedString(210)> Public Namee As String '備考（レンタル情報、販売情報、場所）
        <VBFixedString(30)> Public Namef As String  'Cap番号
        <VBFixedString(2)> Public Nameg As String   '通し番号
        <VBFixedString(200)> Public Nameh As String 'キャプション
        <VBFixedString(40)> Public Namei As String  '販売日時
        <VBFixedString(24)> Public Namej As String  '資料区分２
        <VBFixedString(10)> Public Namek As String  '販売者
        <VBFixedString(5)> Public Namel As String   '全頁数
        <VBFixedString(6)> Public Namem As String   '鑑賞回数
        <VBFixedString(5)> Public Namen As String   '最長携帯可能メディア収納時間
        <VBFixedString(140)> Public Nameo As String '目次全て
        <VBFixedString(10)> Public Namep As String  '資料区分
        <VBFixedString(10)> Public Nameq As String

    End Structure

#End Region

#Region " ランダムアクセスファイルを扱うため必要な構造体の定義、旧バージョン　" '2004年2月4日作成

    ''' <summary>
    ''' Holds only the first twelve text fields of Person (Namea..Namel), so its records are shorter
    ''' and cannot be read with Person's record length.
    ''' </summary>
    Structure Person11
        Dim ID As Integer
        <VBFixedString(5)> Public Namea As String '作品No.
        <VBFixedString(10)> Public Nameb As String '視聴Type
        <VBFixedString(90)> Public Namec As String '作品名
        <VBFixedString(130)> Public Named As String '鑑賞時の記録
        <VBFixedString(210)> Public Namee As String '備考（レンタル情報、販売情報、場所）
        <VBFixedString(30)> Public Namef As String  'Cap番号
        <VBFixedString(2)> Public Nameg As String '通し番号
        <VBFixedString(200)> Public Nameh As String 'キャプション
        <VBFixedString(40)> Public Namei As String '販売日時
        <VBFixedString(24)> Public Namej As String '資料区分２
        <VBFixedString(10)> Public Namek As String   '販売者
        <VBFixedString(5)> Public Namel As String '全頁数

    End Structure
#End Region

#Region " ランダムアクセスファイルの追加作成、カラーコンボ　" 'Structure Person2

    ''' <summary>
    ''' Single-field record whose only text is a 7-character fixed string.
    ''' </summary>
    Structure Person2 'Person2.datを追加する   '2003年2月11日作成
        Dim ID As Integer
        <VBFixedString(7)> Public FirstName As String  ' ID
    End Structure

    ''' <summary>
    ''' Settings record of short fixed strings: 5-character values for a..d, 4-character values for
    ''' e..j, and 2 characters for k.
    ''' </summary>
    Structure Person3 'Person3.datを追加する   '2003年2月12日作成
        Dim ID As Integer
        <VBFixedString(5)> Public setNamea As String '作品No.
        <VBFixedString(5)> Public setNameb As String '視聴Type
        <VBFixedString(5)> Public setNamec As String '作品名
        <VBFixedString(5)> Public setNamed As String '鑑賞時の記録
        <VBFixedString(4)> Public setNamee As String '備考（レンタル情報、販売情報、場所）
        <VBFixedString(4)> Public setNamef As String  'Cap番号
        <VBFixedString(4)> Public setNameg As String '通し番号
        <VBFixedString(4)> Public setNameh As String 'キャプション
        <VBFixedString(4)> Public setNamei As String '販売日時
        <VBFixedString(4)> Public setNamej As String '資料区分２
        <VBFixedString(2)> Public setNamek As String   '販売者
        ''' <summary>
        ''' Sixteen 4-character color slots, c0 through c15, stored in this order after setNamek.
        ''' </summary>
        <VBFixedString(4)> Public setNamec0 As String 'color        
        <VBFixedString(4)> Public setNamec1 As String 'color
        <VBFixedString(4)> Public setNamec2 As String 'color
        <VBFixedString(4)> Public setNamec3 As String 'color
        <VBFixedString(4)> Public setNamec4 As String 'color
        <VBFixedString(4)> Public setNamec5 As String 'color
        <VBFixedString(4)> Public setNamec6 As String 'color
        <VBFixedString(4)> Public setNamec7 As String 'color
        <VBFixedString(4)> Public setNamec8 As String 'color
        <VBFixedString(4)> Public setNamec9 As String 'color
        <VBFixedString(4)> Public setNamec10 As String 'color
        <VBFixedString(4)> Public setNamec11 As String 'color
        <VBFixedString(4)> Public setNamec12 As String 'color
        <VBFixedString(4)> Public setNamec13 As String 'color
        <VBFixedString(4)> Public setNamec14 As String 'color
        <VBFixedString(4)> Public setNamec15 As String 'color
    End Structure

#End Region

#Region " 個人データ "
#End Region

#Region " 並べかえ "
    ''' <summary>
    ''' Moves the selected record and every record after it down one slot, which leaves an empty
    ''' record at the selected number.
    ''' </summary>
    Private Sub 下へ一行ずらすToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 下へ一行ずらすToolStripMenuItem.Click

        On Error GoTo ERR_PROC

        ' Runs only on the full list, because the shift maps ListView row idx to array slot idx+1.
        If kensaku_ing = 1 Or sort_aa = 1 Then
            MsgBox("検索表示、並べ替え表示では利用できません、全リストを表示してください", _
                     MsgBoxStyle.OkOnly, "注意メッセージ")
            Exit Sub
        End If
        ' Flag set so that an error from reading the selection (nothing selected) is reported as
        ' "no list selected" instead of ending the application.
        err_hatusei_aa = 1

        Dim DNo As Integer
        Dim idx As Integer
        idx = ListView1.SelectedIndices(0)
        TextBox6.Text = ListView1.Items(idx).Text
        ' The record number comes from the row's first column; Val returns 0 for non-numeric text,
        ' so such rows fail the range check below.
        DNo = CInt(Val(TextBox6.Text))

        err_hatusei_aa = 0

        If DNo < 1 Or DNo > 2999 Then
            MsgBox("ファイルNo.にミスがあります、No.3000を指定する事は出来ません", _
                     MsgBoxStyle.OkOnly, "注意メッセージ")
            Exit Sub
        Else
            ' Slot 3000 must be empty, meaning its field c equals 90 spaces, because the shift
            ' overwrites it with slot 2999.
            If dfile_c(3000) = Space(90) Then
                j = 0
            Else
                MsgBox("ファイルNo.3000にはデータが存在しています、削除または移動させる必要があります", _
                     MsgBoxStyle.OkOnly, "注意メッセージ")
                Exit Sub
            End If
        End If

        Dim DNo2, DNo_f, DNo_b As Integer

        Cursor.Current = Cursors.WaitCursor

        ' Number of slots to move; e.g. DNo=2998 gives DNo_f=2, so j=1 copies 2999 to 3000 and j=2
        ' copies 2998 to 2999.
        DNo_f = 3000 - DNo
        DNo_b = 3000

        ' Copies from the end backward so that no slot is overwritten before it has been copied;
        ' field a is not moved and keeps each slot's own number.
        For j = 1 To DNo_f

            dfile_b(DNo_b - j + 1) = dfile_b(DNo_b - j)
            dfile_c(DNo_b - j + 1) = dfile_c(DNo_b - j)
            dfile_d(DNo_b - j + 1) = dfile_d(DNo_b - j)
            dfile_e(DNo_b - j + 1) = dfile_e(DNo_b - j)
            dfile_f(DNo_b - j + 1) = dfile_f(DNo_b - j)
            dfile_g(DNo_b - j + 1) = dfile_g(DNo_b - j)
            dfile_h(DNo_b - j + 1) = dfile_h(DNo_b - j)
            dfile_i(DNo_b - j + 1) = dfile_i(DNo_b - j)
            dfile_j(DNo_b - j + 1) = dfile_j(DNo_b - j)
            dfile_k(DNo_b - j + 1) = dfile_k(DNo_b - j)
            dfile_l(DNo_b - j + 1) = dfile_l(DNo_b - j)
            dfile_m(DNo_b - j + 1) = dfile_m(DNo_b - j)
            dfile_n(DNo_b - j + 1) = dfile_n(DNo_b - j)
            dfile_o(DNo_b - j + 1) = dfile_o(DNo_b - j)
            dfile_p(DNo_b - j + 1) = dfile_p(DNo_b - j)
            dfile_q(DNo_b - j + 1) = dfile_q(DNo_b - j)

        Next

        ' 3000 - DNo_f equals DNo, so this blanks the selected slot after its contents have moved
        ' to DNo+1.
        j = DNo_f
        dfile_b(DNo_b - j) = " "
        dfile_c(DNo_b - j) = " "
        dfile_d(DNo_b - j) = " "
        dfile_e(DNo_b - j) = " "
        dfile_f(DNo_b - j) = " "
        dfile_g(DNo_b - j) = " "
        dfile_h(DNo_b - j) = " "
        dfile_i(DNo_b - j) = " "
        dfile_j(DNo_b - j) = " "
        dfile_k(DNo_b - j) = " "
        dfile_l(DNo_b - j) = " "
        dfile_m(DNo_b - j) = " "
        dfile_n(DNo_b - j) = " "
        dfile_o(DNo_b - j) = " "
        dfile_p(DNo_b - j) = " "
        dfile_q(DNo_b - j) = " "

        Dim Rec2 As Person
        Dim Rec_len As Long
        Dim FileNum As Integer

        ' Record length taken from the structure, so record j in the file lives at a fixed offset.
        Rec_len = Len(Rec2)
        FileNum = FreeFile()

        FileOpen(FileNum, dat_filename, OpenMode.Random, , , CInt(Rec_len))

        ' Only slots DNo..3000 changed, so only those records are written, each at record position
        ' j with ID set to j.
        For j = DNo To 3000
            Rec2.ID = j
            Rec2.Namea = dfile_a(j)
            Rec2.Nameb = dfile_b(j)
            Rec2.Namec = dfile_c(j)
            Rec2.Named = dfile_d(j)
            Rec2.Namee = dfile_e(j)
            Rec2.Namef = dfile_f(j)
            Rec2.Nameg = dfile_g(j)
            Rec2.Nameh = dfile_h(j)
            Rec2.Namei = dfile_i(j)
            Rec2.Namej = dfile_j(j)
            Rec2.Namek = dfile_k(j)
            Rec2.Namel = dfile_l(j)
            Rec2.Namem = dfile_m(j)
            Rec2.Namen = dfile_n(j)
            Rec2.Nameo = dfile_o(j)
            Rec2.Namep = dfile_p(j)
            Rec2.Nameq = dfile_q(j)
            FilePut(FileNum, Rec2, j)                '書き込み
        Next

        FileClose(FileNum)


        ' Rows idx..2999 are rebuilt from slots idx+1..3000; clearing SubItems also removes the
        ' first column, and setting Text afterwards restores it.
        For DNo2 = idx To 2999

            ListView1.Items(DNo2).SubItems.Clear()

            ListView1.Items(DNo2).Text = dfile_a(DNo2 + 1)
            ' The column order here must match the ListView's columns, which show only fields b,
            ' c, d, e, f, g, j, l, p and q.
            ListView1.Items(DNo2).SubItems.Add(dfile_b(DNo2 + 1))
            ListView1.Items(DNo2).SubItems.Add(dfile_c(DNo2 + 1))
            ListView1.Items(DNo2).SubItems.Add(dfile_d(DNo2 + 1))
            ListView1.Items(DNo2).SubItems.Add(dfile_e(DNo2 + 1))
            ListView1.Items(DNo2).SubItems.Add(dfile_f(DNo2 + 1))
            ListView1.Items(DNo2).SubItems.Add(dfile_g(DNo2 + 1))
            ListView1.Items(DNo2).SubItems.Add(dfile_j(DNo2 + 1))
            ListView1.Items(DNo2).SubItems.Add(dfile_l(DNo2 + 1))
            ListView1.Items(DNo2).SubItems.Add(dfile_p(DNo2 + 1))
            ListView1.Items(DNo2).SubItems.Add(dfile_q(DNo2 + 1))

        Next


        TextBox1.Focus()

        Cursor.Current = Cursors.Default
        ' Button2 is disabled after the move.
        Button2.Enabled = False

        Exit Sub

ERR_PROC:

        Cursor.Current = Cursors.Default
        ' A failure before err_hatusei_aa is reset means no row was selected; any other error ends
        ' the application.
        If err_hatusei_aa = 1 Then
            MsgBox("リストが選択されていません", MsgBoxStyle.OkOnly, "注意")
            err_hatusei_aa = 0
        Else
            MsgBox("エラーが発生しました、アプリケーションを終了します", MsgBoxStyle.OkOnly, "エラー")
            End
        End If

    End Sub


#End Region


#Region "　新たに設定"
    ''' <summary>
    ''' Asks for confirmation, then starts Rpassword.exe from the working directory.
    ''' </summary>
    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click

        On Error GoTo ERR_PROC

        ' MsgBox returns the button pressed; it is held in the shared field j and compared with
        ' Cancel.
        j = CInt(MsgBox("パスワード設定後は[鑑賞履歴_Keeper]を終了し再起動して下さい", MsgBoxStyle.OkCancel, "確認"))
        If j = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' Wait is False, so this handler returns at once while the password tool keeps running; a
        ' failure to start it reaches ERR_PROC and ends the application.
        Shell("Rpassword.exe", AppWinStyle.NormalFocus, False)

        Exit Sub

ERR_PROC:

        MsgBox("エラーが発生しました、アプリケーションを終了します", MsgBoxStyle.OkOnly, "エラー")
        End

    End Sub
#End Region





    ''' <summary>
    ''' Up, Down and Enter move focus through ComboBox3, TextBox7, TextBox11 and ComboBox2 in order.
    ''' </summary>
    Private Sub TextBox7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox7.KeyDown

        If e.KeyCode = Keys.Up Then
            ComboBox3.Focus()
        End If

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            TextBox11.Focus()
        End If


    End Sub

    ''' <summary>
    ''' KeyDown does not set e.Handled, so the key still reaches TextBox11 after focus moves.
    ''' </summary>
    Private Sub TextBox11_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox11.KeyDown


        If e.KeyCode = Keys.Up Then
            TextBox7.Focus()
        End If

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ComboBox2.Focus()
        End If

    End Sub

    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click

        On Error GoTo ERR_PROC

        ' CStr formats the selected calendar date using the current culture and leaves out the
        ' time part when it is midnight.
        TextBox7.Text = CStr(MonthCalendar1.SelectionStart)

        Exit Sub

ERR_PROC:

        Cursor.Current = Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します", MsgBoxStyle.OkOnly, "エラー")
        End

    End Sub


    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click

        On Error GoTo ERR_PROC

        ' Same date copy as Label16, but into TextBox11.
        TextBox11.Text = CStr(MonthCalendar1.SelectionStart)

        Exit Sub

ERR_PROC:

        Cursor.Current = Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します", MsgBoxStyle.OkOnly, "エラー")
        End

    End Sub



    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click

        'formの大きさを小さくする

        Me.Left = 0
        ' Places the form at the screen's top-left corner before applying the fixed 1020 x 570
        ' size and a Panel1 height of 146.
        Me.Top = 0
        Me.Width = 1020
        Me.Height = 570

        Me.Panel1.Height = 146

    End Sub


    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

        On Error GoTo ERR_PROC

        ' Same date copy as Label16, but into TextBox2.
        TextBox2.Text = CStr(MonthCalendar1.SelectionStart)

        Exit Sub

ERR_PROC:

        Cursor.Current = Cursors.Default
        MsgBox("エラーが発生しました、アプリケーションを終了します", MsgBoxStyle.OkOnly, "エラー")
        End

    End Sub


    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click
        ' Fills TextBox13 with the preset value 100 as text.
        TextBox13.Text = "100"
    End Sub

    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label20.Click
        ' The preset value keeps its trailing space, so any text typed after it stays separated.
        TextBox10.Text = "レンタル "
    End Sub

End Class
