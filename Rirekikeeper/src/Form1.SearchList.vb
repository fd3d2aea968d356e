' Handles the list screen's search, full listing, record erasing, field clearing and detail
' display over parallel arrays dfile_a to dfile_q, which hold 3000 records indexed from 1. dfile_a
' holds each record's key, and its numeric value is that index. Kensaku and ZenList both rebuild
' ListView1 with the same eleven columns and total dfile_l into TextBox17. They set kensaku_max,
' kensaku_ing and Button1/Button2 to mark whether a search result or the full list is shown.
' Button6 rewrites one record of the random file dat_filename and blanks that index in the arrays,
' and the double-click copies one index into the edit boxes and picture box.
Option Strict Off
Option Explicit On
Partial Public Class Form1
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Empties only the on-screen detail boxes; the arrays and the file are not touched, so no
	''' stored record changes.
	''' </summary>
	Private Sub Button4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button4.Click
		On Error GoTo ERR_Button4_Click
		
		'20071002追加「初期状態に戻す」
		'//TEXTボックス2（コード)クリア
		'//TEXTボックス3（アイテム名)クリア
		'//TEXTボックス4（カテゴリー)クリア
		'//TEXTボックス5（入手先・出所)クリア
		'//COMBOボックス3（メディア)クリア
		'//COMBOボックス2（ジャンル)クリア
		'//TEXTボックス8（JANコード)クリア
		'//TEXTボックス9（画像)クリア
		'//COMBOボックス1（状態)クリア
		'//TEXTボックス12（使用用途)クリア
		'//TEXTボックス13（金額)クリア
		'//TEXTボックス14（購入先)クリア
		'//TEXTボックス15（Chart)クリア
		'//TEXTボックス16（参照先)クリア
		'//TEXTボックス7（取説)クリア
		'//TEXTボックス11（バーコード)クリア
		
		TextBox2.Text = ""
		TextBox3.Text = ""
		TextBox4.Text = ""
		TextBox5.Text = ""
		ComboBox3.Text = ""
		ComboBox2.Text = ""
		TextBox8.Text = ""
		TextBox9.Text = ""
		ComboBox1.Text = ""
		TextBox12.Text = ""
		TextBox13.Text = ""
		TextBox14.Text = ""
		TextBox15.Text = ""
		TextBox16.Text = ""
		TextBox7.Text = ""
		TextBox11.Text = ""
		Exit Sub
ERR_Button4_Click: 
		MsgBox("エラーが発生しました、アプリケーションを終了します", MsgBoxStyle.OkOnly, "エラー")
		End
	End Sub
	
	Private Sub Button5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button5.Click
		On Error GoTo ERR_Button5_Click
		
		ZenList()  '//全リストサブ
		Exit Sub
ERR_Button5_Click: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		MsgBox("ファイル エラーが発生しました、プログラムを終了します", MsgBoxStyle.OkOnly, "エラー")
		End
	End Sub
	
	Private Sub Button6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button6.Click
		On Error GoTo ERR_Button6_Click
		
		'//レコードの抹消を行います
		'//選択されたリストのレコードが抹消対象となります
		'//レコードは、初期状態に戻ります、一度抹消したレコードは復活出来ません
		
		Dim GasPerson As Person
		
		' The flag covers only the selection lookup: SelectedIndices.Item(0) throws when no row is
		' selected, and the handler then shows a notice and returns instead of ending the
		' application.
		err_hatusei_aa = 1
		itino_aa = ListView1.SelectedIndices.Item(0) 'リストViewから何行目の選択かを求める
		TextBox1.Text = ListView1.Items.Item(itino_aa).Text '行目の行キーが得られる
		fileno_aa = Val(TextBox1.Text)
		err_hatusei_aa = 0
		' The key goes through Str and Val to give j, the record number used both in the file and
		' in the arrays; a key text of 42 gives j = 42.
		sab = Str(fileno_aa)
		j = Val(sab)
		'//選択されたレコードはランダムファイルの何番目か計算する
		'レコード長のランダムファイルを作成します
		'ファイル番号はファイル番号の大きい番号をセットするか　失敗する
		Dim gas_length As Long
		Dim dirget_aa As Integer
		Dim udirget_aa As Integer
		With GasPerson
			
			'レコード長を求める
			gas_length = Len(GasPerson)
			'ファイル番号を求める
			dirget_aa = FreeFile()
			udirget_aa = j
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			
			FileOpen(dirget_aa, dat_filename, OpenMode.Random, OpenAccess.Default, OpenShare.Default, gas_length)
			' The record keeps its number and its dfile_a key while every other field is
			' overwritten with spaces of its own width, so the slot stays but its content is gone.
			.ID = udirget_aa
			.Namea = dfile_a(j)
			.Nameb = Space(10)
			.Namec = Space(90)
			.Named = Space(130)
			.Namee = Space(210)
			.Namef = Space(30) 'データを初期化します
			.Nameg = Space(2)
			.Nameh = Space(200)
			.Namei = Space(40)
			.Namej = Space(24)
			.Namek = Space(10)
			.Namel = Space(5)
			.Namem = Space(6)
			.Namen = Space(5)
			.Nameo = Space(140)
			.Namep = Space(10)
			.Nameq = Space(10)
			FilePut(dirget_aa, GasPerson, udirget_aa) 'データを書き込みます
			FileClose(dirget_aa) 'ファイルを閉じます
		End With
		'//文字配列変数もクリア
		'//全データの変数をクリア、画面には、リスト形式しか表示されていない為
		dfile_b(udirget_aa) = Space(50)
		' Along with the line above, which sets dfile_b to exactly 50 spaces, this blanks the
		' in-memory copy; Kensaku skips any index whose dfile_b equals Space(50), so the erased
		' record drops out of searches.
		dfile_c(udirget_aa) = Space(50)
		dfile_d(udirget_aa) = Space(40)
		dfile_e(udirget_aa) = Space(5)
		dfile_f(udirget_aa) = Space(5)
		dfile_g(udirget_aa) = Space(5)
		dfile_h(udirget_aa) = Space(5)
		dfile_i(udirget_aa) = Space(5)
		dfile_j(udirget_aa) = Space(5)
		dfile_k(udirget_aa) = Space(5)
		dfile_l(udirget_aa) = Space(5)
		dfile_m(udirget_aa) = Space(6)
		dfile_n(udirget_aa) = Space(5)
		dfile_o(udirget_aa) = Space(140)
		dfile_p(udirget_aa) = Space(10)
		dfile_q(udirget_aa) = Space(10)
		'//画面上の抹消された選択レコードをクリア
		ListView1.Items.Item(itino_aa).SubItems.Clear()
		' The row keeps its key text and gets ten empty subitems, the same count Kensaku and
		' ZenList add per row.
		ListView1.Items.Item(itino_aa).Text = dfile_a(fileno_aa)
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		ListView1.Items.Item(itino_aa).SubItems.Add("")
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
ERR_Button6_Click: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		If err_hatusei_aa = 1 Then
			MsgBox("リストが選択されていません", MsgBoxStyle.OkOnly, "注意")
			err_hatusei_aa = 0
			Exit Sub
		End If
		MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
		End
	End Sub
	
	Private Sub Button7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button7.Click
		On Error GoTo ERR_Button7_Click
		
		'//検索を行います
		Kensaku()
		Exit Sub
ERR_Button7_Click: 
		MsgBox("エラーが発生しました、アプリケーションを終了します", MsgBoxStyle.OkOnly, "エラー")
		End
	End Sub
	
	''' <summary>
	''' Lists only the records that contain every space-separated word typed in TextBox10.
	''' </summary>
	Private Sub Kensaku()
		On Error GoTo reda_err
		
		'//データの検索を行う
		If TextBox10.Text = "" Then
			MsgBox("検索する文字を指定して下さい", MsgBoxStyle.OkOnly, "メッセージ")
			Exit Sub
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		kensaku_saa = TextBox10.Text '検索する文字
		kensaku_a = 1 '検索方法 = 部分一致
		kensaku_b = 0
		riyoukingoukei = 0
		Dim sLength As Integer
		Dim sm(21) As String
		Dim sg As String
		' Trim removes only half-width spaces; full-width spaces are handled by the splitting
		' loop.
		kensaku_saa = Trim(kensaku_saa)
		sLength = Len(kensaku_saa)
		Dim sn As Integer
		Dim sp As String
		Dim sE As Integer
		Dim fStr As String
		sp = ""
		' A space while sp is empty is skipped, so leading and repeated spaces add no term; "red
		' box" gives sm(1) = "red" and sm(2) = "box".
		For i = 1 To sLength
			' Terms after the 20th are dropped here, so sn never passes the bound of sm.
			If sn >= 20 Then Exit For
			fStr = Mid(kensaku_saa, i, 1)
			If (fStr = " " And sp = "") Or (fStr = "　" And sp = "") Then '空白をカット
			ElseIf fStr = " " Or fStr = "　" Or fStr = "" Then  '空白が現れたら、空白が連続する場合がある
				sn = sn + 1
				sm(sn) = sp '空白があるまでの文字数を求める = 検索対象となる文字を切り出し
				sp = ""
			Else
				sp = sp & fStr
			End If
			' The last character closes the final term. If that character was a separator, the
			' term added is empty, and since InStr finds an empty string at position 1, that term
			' matches every record.
			If fStr = "" Or i = sLength Then
				sn = sn + 1
				sm(sn) = sp
				sp = ""
				Exit For
			End If
		Next 
		' sn reaches 21 only when the 20th term is closed by a separator that is also the last
		' character, adding an empty term; sm has room for index 21 and this cut drops it.
		If sn > 20 Then
			sn = 20 '検索文字の数が２０個を超えると２０に合わせて切り捨てる
		End If
		For i = 1 To 3000
			If dfile_b(i) = Space(50) Then '//該当アイテムがなかった場合飛ばす
			Else
				sE = 0 '検索文字列が該当か否かのフラグ
				' Only these joined fields are searched; dfile_i, dfile_l, dfile_m, dfile_n,
				' dfile_o and dfile_q cannot produce a hit.
				sg = dfile_b(i) & dfile_c(i) & dfile_d(i) & dfile_e(i) & dfile_f(i) & dfile_g(i) & dfile_h(i) & dfile_j(i) & dfile_k(i) & dfile_p(i) '検索対象文字列を生成 = 追加でdfile_p(i)のデータも対象にする 20101012
				' The first term not found resets sE and stops comparing, so a record is a hit
				' only when InStr, ignoring case, finds every term. An all-space query leaves sn =
				' 0, the loop never runs and nothing matches.
				For ja = 1 To sn '抽出された文字をひとつづつ比較
					jb = InStr(1, sg, sm(ja), CompareMethod.Text) '切り出された文字が検索対象文字列と一致するか比較
					If jb > 0 Then '一致したならその文字列は該当する
						sE = 1
					Else
						sE = 0
						Exit For '該当でないならもう一度検索は行わない、次の検索対象文字列へ
					End If
				Next 
				If sE = 1 Then
					kensaku_b = kensaku_b + 1
					sb(kensaku_b) = dfile_a(i) '該当したらその文字列を返すB配列にコピー
				End If
			End If
		Next 
		If kensaku_b < 1 Then
			MsgBox("該当するファイルは有りません", MsgBoxStyle.OkOnly, "検索結果")
			'''レコードが得られませんでした。'''↑を表示
			Exit Sub
		End If
		ListView1.Items.Clear()
		For j = 1 To kensaku_b
			dfile_kena(j) = sb(j) '//抽出時点で、ランダムファイルを移し、ファイル番号も得る
			dm_lb1_b(j) = sb(j) ' PrintPage takes its rows from dm_lb1_b, so it prints the hits.
			' Val turns the stored key back into the array index, so each hit row is filled from
			' its own record.
			jo = Val(sb(j))
			ListView1.Items.Add(dfile_a(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_b(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_c(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_d(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_e(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_f(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_g(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_j(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_l(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_p(jo))
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_q(jo)) 'データ補填
			'20080127追加
			riyoukingoukei = riyoukingoukei + Val(dfile_l(jo))
		Next 
		' Val reads only a leading number, so a blank amount adds 0 to the total.
		TextBox17.Text = CStr(riyoukingoukei)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		' Shared state read elsewhere: how many rows are listed and that they are a search result.
		kensaku_max = kensaku_b
		kensaku_ing = 1 '検索結果を表示しているのでフラグ立て
		Button1.Enabled = False
		Button2.Enabled = False
		Exit Sub
reda_err: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
		End
	End Sub
	
	''' <summary>
	''' Lists all 3000 slots, empty ones included, so list row j - 1 always shows record j.
	''' </summary>
	Private Sub ZenList()
		On Error GoTo ERR_ZenList
		
		'//リスト表示を行います
		baitai_ab = 0
		genre_ab = 0
		If baitai_aa > 0 Then
			baitai_ab = 1
		End If
		If genre_aa > 0 Then
			genre_ab = 1
		End If
		riyoukingoukei = 0
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		'//Listview1に文字配列変数データを格納します
		ListView1.Items.Clear()
		For j = 1 To 3000
			dm_lb1_b(j) = dfile_a(j) ' Printing follows the full list again.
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
			ListView1.Items.Item(j - 1).SubItems.Add(dfile_q(j)) 'データ補填
			'20080127追加
			riyoukingoukei = riyoukingoukei + Val(dfile_l(j))
		Next 
		' Str puts a leading space before a non-negative total, unlike the CStr used after a
		' search.
		TextBox17.Text = Str(riyoukingoukei)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		'20080211追加
		kensaku_max = 3000
		kensaku_ing = 0 '検索表示ではない
		'これが残ると１のままになり再検索出来ない
		sort_aa = 0
		' Button2 stays off until a row is double-clicked.
		Button1.Enabled = True
		Button2.Enabled = False
		Exit Sub
ERR_ZenList: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		MsgBox("エラーが発生しました、アプリケーションを終了します", MsgBoxStyle.OkOnly, "エラー")
		End
	End Sub
	
	Private Sub ListView1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView1.DoubleClick
		On Error GoTo ERR_ListView1_DoubleClick
		
		'//レコードの詳細を表示します
		err_hatusei_aa = 1
		itino_aa = ListView1.SelectedIndices.Item(0) '選択されたレコードの行キーを得る為の事前操作
		' The key comes from FocusedItem; the SelectedIndices lookup above only serves to raise
		' the no-selection error.
		TextBox1.Text = ListView1.FocusedItem.Text 'その行キーが得られる
		fileno_aa = Val(TextBox1.Text)
		err_hatusei_aa = 0
		If sort_aa = 0 Then
			'//更新ボタン
			Button2.Enabled = True
		End If
		'更新ボタン
		Button2.Enabled = True
		sab = Str(fileno_aa)
		j = Val(sab)
		' A key read as 0 or less is raised to 1 only for indexing sa; the field lookups below use
		' sab.
		If j < 1 Then
			j = 1
		End If
		saa = sa(j)
		TextBox1.Text = sab '行キー入力ボックスにレコード内通し番号を代入
		TextBox2.Text = RTrim(dfile_b(CInt(sab))) 'コードの項
		TextBox3.Text = RTrim(dfile_c(CInt(sab))) 'アイテム名の項目
		TextBox4.Text = RTrim(dfile_d(CInt(sab))) 'カテゴリーの項
		TextBox5.Text = RTrim(dfile_e(CInt(sab))) '入手先・出所の項
		ComboBox3.Text = RTrim(dfile_f(CInt(sab))) 'メディアの項
		ComboBox2.Text = RTrim(dfile_g(CInt(sab))) 'ジャンルの項
		TextBox8.Text = RTrim(dfile_h(CInt(sab))) 'JANコードの項
		TextBox9.Text = RTrim(dfile_i(CInt(sab))) '画像の項
		ComboBox1.Text = RTrim(dfile_j(CInt(sab))) '状態の項
		TextBox12.Text = RTrim(dfile_k(CInt(sab))) '使用用途
		TextBox13.Text = RTrim(dfile_l(CInt(sab))) '金額
		TextBox14.Text = RTrim(dfile_m(CInt(sab))) '購入先
		TextBox15.Text = RTrim(dfile_n(CInt(sab))) '商品Chart
		TextBox16.Text = RTrim(dfile_o(CInt(sab))) '参照先
		TextBox7.Text = RTrim(dfile_p(CInt(sab))) '取説の項
		TextBox11.Text = RTrim(dfile_q(CInt(sab))) 'バーコードの項
		sa_graph = RTrim(dfile_i(CInt(sab))) '画像項
		imagedisp_aa = 0
		ja = 0
		' InStr gives the first dot's position: 0 loads the white placeholder, above 1 loads the
		' named file, and a leading dot such as ".jpg" takes neither branch.
		ja = InStr(1, sa_graph, ".", CompareMethod.Text) '画像項に"."があったら
		' A picture that was only drawn (chosen with Button8) is released here; the one held by
		' PictureBox1.Image is released when the next one replaces it.
		If imagemake_aa = 1 And Not imageFile Is PictureBox1.Image Then imageFile.Dispose()
		PictureBox1.Refresh()
		If ja = 0 Then '右くらい白にしてみた
			err_hatusei_image_aa = 1
			' If the placeholder fails to load, imagedisp_aa is still 0, so the handler clears the
			' flags and returns quietly.
			imageFile = System.Drawing.Image.FromFile("Callatec_white.jpg")
			With PictureBox1.CreateGraphics()
				.DrawImage(imageFile, 0, 0)
				.Dispose()
			End With
			If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
			PictureBox1.Image = imageFile
			err_hatusei_image_aa = 0
		End If
		If ja > 1 Then
			imagedisp_aa = 1
			' If loading fails, the handler sees imagedisp_aa = 1 and asks the user to check the
			' file name.
			err_hatusei_image_aa = 1
			imageFile = System.Drawing.Image.FromFile(sa_graph)
			With PictureBox1.CreateGraphics()
				.DrawImage(imageFile, 0, 0)
				.Dispose()
			End With
			If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
			PictureBox1.Image = imageFile
			err_hatusei_image_aa = 0
			' Marks imageFile as loaded so the next double-click disposes it when it is no longer
			' the displayed image.
			imagemake_aa = 1
		End If
		Exit Sub
ERR_ListView1_DoubleClick: 
		If err_hatusei_aa = 1 Then
			MsgBox("リストが選択されていません", MsgBoxStyle.OkOnly, "注意")
			err_hatusei_aa = 0
			Exit Sub
		End If
		If err_hatusei_image_aa = 1 And imagedisp_aa = 0 Then
			imagedisp_aa = 0
			imagemake_aa = 0
			err_hatusei_image_aa = 0
			Exit Sub
		End If
		If imagedisp_aa = 1 Then '画像ファイル名があったにも関わらず、うまく表示できない場合エラーを返し、
			MsgBox("エラーが発生しました、画像ファイル名に誤りがないか確認して下さい。  エラーナンバー=" & Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
			imagedisp_aa = 0
			err_hatusei_image_aa = 0
			Exit Sub
		End If
		' Errors outside the selection and image steps end the application.
		MsgBox("エラーが発生しました、アプリケーションを終了します" & Str(Err.Number), MsgBoxStyle.OkOnly, "エラー")
		End
	End Sub
#Region "Windows フォーム デザイナで生成されたコード "
#End Region 
End Class
