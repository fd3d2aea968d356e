Imports System.IO.Directory
Imports System.Convert
Imports System.Security.Cryptography

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every String field here starts as Nothing rather than an empty string until it is assigned.
    ''' VB's &amp; and = treat Nothing as "", but a member call on it, such as .Length or .Trim(),
    ''' throws NullReferenceException.
    ''' </summary>
    Private saa As String
    Private sab As String
    Private sac As String
    Private sad As String
    Private sae As String
    Private dat_filename As String
    Private sj As String
    Private sja As String
    Private sjb As String
    Private sjc As String
    Private sjd As String
    Private si As String
    ''' <summary>
    ''' file_a to file_q are 17 fields, the same count as the arrays dfile_a to dfile_q and the
    ''' integers colu_0 to colu_16. Keep the three sets the same size when adding to any of them.
    ''' </summary>
    Private file_a As String
    Private file_b As String
    Private file_c As String
    Private file_d As String
    Private file_e As String
    Private file_f As String
    Private file_g As String
    Private file_h As String
    Private file_i As String
    Private file_j As String
    Private file_k As String
    Private file_l As String
    Private file_m As String
    Private file_n As String
    Private file_o As String
    Private file_p As String
    Private file_q As String
    Private xp As Integer
    Private yp As Integer
    Private xs As Integer
    Private ys As Integer
    ''' <summary>
    ''' fore_r through back_b are Integers that hold 0 until assigned. If they are passed to
    ''' Color.FromArgb, any value outside 0 to 255 makes that call throw ArgumentException, so keep
    ''' them in that range when reading or editing them.
    ''' </summary>
    Private fore_r As Integer
    Private fore_g As Integer
    Private fore_b As Integer
    Private back_r As Integer
    Private back_g As Integer
    Private back_b As Integer
    Private gline_aa As Integer
    Private lvset_aa As Integer
    Private run_aa As Integer
    ''' <summary>
    ''' Each string field here pairs with the integer field above that has the same name without the
    ''' leading "s", such as xp and sxp, fore_r and sfore_r, or gline_aa and sgline_aa. lvset_aa and
    ''' run_aa have no string partner.
    ''' </summary>
    Private sxp As String
    Private syp As String
    Private sxs As String
    Private sys As String
    Private sfore_r As String
    Private sfore_g As String
    Private sfore_b As String
    Private sback_r As String
    Private sback_g As String
    Private sback_b As String
    Private sgline_aa As String
    Private colu_0 As Integer
    Private colu_1 As Integer
    Private colu_2 As Integer
    Private colu_3 As Integer
    Private colu_4 As Integer
    Private colu_5 As Integer
    Private colu_6 As Integer
    Private colu_7 As Integer
    Private colu_8 As Integer
    Private colu_9 As Integer
    Private colu_10 As Integer
    Private colu_11 As Integer
    Private colu_12 As Integer
    Private colu_13 As Integer
    Private colu_14 As Integer
    Private colu_15 As Integer
    Private colu_16 As Integer
    Private panel0_height As Integer
    Private panel2_width As Integer
    Private lb1_suu As Integer
    Private lb1_suu2 As Integer
    Private fileno_aa As Integer
    Private itino_aa As Integer
    ''' <summary>
    ''' These counters are form fields, not locals, so every method shares them. A method that loops
    ''' on one of them and calls another method that also uses it will find the value changed on
    ''' return.
    ''' </summary>
    Private i As Integer
    Private j As Integer
    Private ja As Integer
    Private jb As Integer
    Private jc As Integer
    Private jd As Integer
    Private je As Integer
    Private jf As Integer
    Private jg As Integer
    Private jh As Integer
    Private ji As Integer
    Private jj As Integer
    Private jk As Integer
    Private jm As Integer
    Private jn As Integer
    Private jo As Integer
    Private jp As Integer
    Private jsa As Integer
    Private jsb As Integer
    Private jsc As Integer
    Private jaa As Integer
    Private kensaku_a As Integer
    Private kensaku_b As Integer
    Private kensaku_c As Integer
    Private riyoukingoukei As Integer
    Private baitai_ab As Integer
    Private combo_aa As Integer
    Private combo_saa As String
    Private combo2_aa As Integer
    Private combo2_saa As String
    Private kensaku_saa As String
    Private sab1 As String
    Private sab2 As String
    Private sab3 As String
    Private sab4 As String
    Private sab5 As String
    Private sab6 As String
    Private sab7 As String
    Private sab8 As String
    Private sab9 As String
    Private sab10 As String
    Private sab11 As String
    Private sa_graph As String
    Private rpass_aa As String
    Private path_main As String
    Private path_aa As String
    Private mediaplay_aa As String
    Private mediaplay_dir As String
    Private mediaplay_mydir As String
    Private print_a As Integer
    Private print_b As Integer
    ''' <summary>
    ''' This field is Nothing until a picture is set. An Image holds unmanaged memory, and one made
    ''' by Image.FromFile keeps its file locked until it is disposed.
    ''' </summary>
    Private imageFile As System.Drawing.Image

    ''' <summary>
    ''' A click on Label19 writes "100" into TextBox13.
    ''' </summary>
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox16 receives the full path chosen through Button10's file dialog, and Cancel empties
    ''' it. Button11 reads it and shows one 注意 message for text too short to be a path, such as
    ''' "a.mp4", and a different one for a path to a file that does not exist.
    ''' </summary>
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 下へ一行ずらすToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Clicks on Label16 and Label17 copy MonthCalendar1's selected date into TextBox7 and
    ''' TextBox11 as CStr of the date. The text therefore follows the current culture's short date
    ''' format.
    ''' </summary>
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' A click on Label20 puts "レンタル " into TextBox10, with its trailing space.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Row cells come from fixed-length record fields, so cell text can carry trailing spaces or
    ''' Chr(0) padding. Trim both before comparing a cell's value.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextBox2 starts the loop of entry fields that Down and Enter walk: TextBox2, TextBox3,
    ''' TextBox4, TextBox5, ComboBox3, TextBox7, TextBox11, ComboBox2, TextBox15, TextBox14,
    ''' ComboBox1, TextBox12, TextBox13, TextBox8, TextBox9 and back to TextBox2. Up walks the same
    ''' loop backwards. A click on Label2 writes MonthCalendar1's date into TextBox2.
    ''' </summary>
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A picture chosen with Button8 is not on screen after PictureBox1 alone repaints. It appears
    ''' when the box is clicked and again when the form itself repaints. So it is drawn onto the box
    ''' by the form's paint and click handling, not held as the box's own Image.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    ''' <summary>
    ''' TextBox9 gets the picture path chosen through Button8. A chosen path as short as "/r.bmp" is
    ''' refused without any message, and the earlier text stays. Cancel in the dialog empties the
    ''' field.
    ''' </summary>
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' MenuItem12 copies the focused field's selection and leaves that field with no selection.
    ''' MenuItem13 pastes into whichever field has focus. MenuItem15 cuts, which empties the field
    ''' when all of its text was selected.
    ''' </summary>
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' WinForms needs a single-threaded apartment for the clipboard and for the common file and
    ''' print dialogs that this form reaches through its menus and buttons.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' My.Forms.Form1 is the default instance, created on first use. Code that names Form1 by
        ' its class reaches this same window, while one built with New Form1 is a separate object.
        ' Run returns when this form closes.
        Application.Run(My.Forms.Form1)
    End Sub

End Class
