Imports Microsoft.win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A VB Dim bound is the top index, so this and every other 3001-bound array has 3002 slots, 0
    ''' through 3001. They all share that bound, so any index valid in one is valid in the rest.
    ''' </summary>
    Dim sa(3001) As String
    Dim sb(3001) As String
    Dim dfile_a(3001) As String
    Dim dfile_b(3001) As String
    Dim dfile_c(3001) As String
    Dim dfile_d(3001) As String
    Dim dfile_e(3001) As String
    Dim dfile_f(3001) As String
    Dim dfile_g(3001) As String
    Dim dfile_h(3001) As String
    Dim dfile_i(3001) As String
    Dim dfile_j(3001) As String
    Dim dfile_k(3001) As String
    Dim dfile_l(3001) As String
    Dim dfile_m(3001) As String
    Dim dfile_n(3001) As String
    Dim dfile_o(3001) As String
    Dim dfile_p(3001) As String
    Dim dfile_q(3001) As String
    ''' <summary>
    ''' These four are bound at 3002, one above the others, so they have 3003 slots, 0 through 3002.
    ''' </summary>
    Dim sort_dimaa(3002) As String
    Dim sort_dimab(3002) As String
    Dim dm_lb1_a(3002) As String
    Dim dm_lb1_b(3002) As String
    ''' <summary>
    ''' Bound 1001 gives only 1002 slots, far fewer than dm_lb1_b; an index above 1001 here throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim dm_lb1_b2(1001) As String
    Dim dfile_kena(3001) As String
    Dim sort_aa As Integer = 0
    Dim radio_aa As Integer = 0
    ''' <summary>
    ''' 18 slots, indices 0 through 17.
    ''' </summary>
    Dim dm_colum_aa(17) As Integer
    Dim err_hatusei_aa As Integer = 0
    ''' <summary>
    ''' At 3000 this stays inside the 0 to 3001 range of the 3001-bound arrays.
    ''' </summary>
    Dim kensaku_max As Integer = 3000
    Dim kensaku_ing As Integer = 0
    Dim baitai_aa As Integer = 0
    Dim genre_aa As Integer = 0
    Dim genre_ab As Integer = 0
    Dim rpass_count As Integer = 0
    Dim rpass_qaa As Integer = 0
    ''' <summary>
    ''' Holds the string "0", not the number 0, so any test against it is a string comparison unless
    ''' VB converts it implicitly.
    ''' </summary>
    Dim err_hatusei_image_aa As String = CStr(0)
    Dim print_type As Integer = 0
    Dim imagedisp_aa As Integer = 0
    Dim imagemake_aa As Integer = 0
    Dim picturepaint_aa As Integer = 0

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '                    InitializeComponent() 呼び出しの後で初期化処理を追加してください。


    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call; components is released only on that
        ' path, never from a finalizer.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class cleanup runs last and on both paths, whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
#End Region

End Class
