' Stand-ins for the vendor's free-selection pickers Frm店舗選択, Frm部門選択, Frm仕入先選択, Frmメーカー選択
' and Frm季節選択: a checked list of a master's codes and names; F12 (確定) keeps the ticks.

Namespace cls共通処理
    ''' <summary>An entry of the supplier, brand and season pickers.</summary>
    Public Structure udtSEL
        Public intCd As Integer
        Public blnSEL As Boolean
    End Structure

    Public MustInherit Class Frm選択Base
        Inherits Form
        Public mcnnMate As NpgsqlConnection
        Public mintKAISYA As Integer
        Private ReadOnly mList As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
        Private ReadOnly mSQL As String
        ''' <summary>The codes of the master and, after F12, which are ticked.</summary>
        Protected ReadOnly mCd As New List(Of Integer)
        Protected ReadOnly mSel As New List(Of Boolean)

        Public Sub New(ByVal title As String, ByVal sql As String)
            Text = title
            mSQL = sql
            ClientSize = New Size(320, 420)
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            KeyPreview = True
            Dim ok As New Button With {.Text = "F12 確定", .Dock = DockStyle.Bottom, .Height = 32}
            AddHandler ok.Click, Sub() subOK()
            Controls.Add(mList)
            Controls.Add(ok)
        End Sub

        ''' <summary>How many entries the ticks were kept for (0 before the first F12).</summary>
        Protected ReadOnly Property mintMax As Integer
            Get
                Return mSel.Count
            End Get
        End Property

        Private Sub Frm選択Base_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            If mCd.Count > 0 Then Exit Sub
            For Each r As DataRow In DB.Query(mcnnMate, mSQL, mintKAISYA).Rows
                mCd.Add(r(0))
                mList.Items.Add(Format(r(0), "#0") & " " & r(1))
            Next
        End Sub

        Private Sub Frm選択Base_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
            For i As Integer = 0 To mCd.Count - 1
                mList.SetItemChecked(i, i < mSel.Count AndAlso mSel(i))
            Next
        End Sub

        Private Sub Frm選択Base_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode = Keys.F12 Then subOK()
            If e.KeyCode = Keys.F1 OrElse e.KeyCode = Keys.Escape Then Close()
        End Sub

        Private Sub subOK()
            mSel.Clear()
            For i As Integer = 0 To mCd.Count - 1
                mSel.Add(mList.GetItemChecked(i))
            Next
            Close()
        End Sub

        Protected Function fncSET() As udtSEL()
            Return Enumerable.Range(0, mSel.Count).Select(Function(i) New udtSEL With {.intCd = mCd(i), .blnSEL = mSel(i)}).ToArray()
        End Function
    End Class
End Namespace

Namespace Frm店舗選択
    Public Structure udtTENPO_SET
        Public intCd As Integer
        Public blnTSEL As Boolean
    End Structure

    Public Class Frm店舗選択
        Inherits cls共通処理.Frm選択Base
        Public Sub New()
            MyBase.New("店舗選択", "SELECT cd, nm FROM m_tenpo WHERE kaisya = @p0 ORDER BY cd")
        End Sub
        Public ReadOnly Property mintTenpo_Max As Integer
            Get
                Return mintMax
            End Get
        End Property
        Public ReadOnly Property mudtTENPO_SET As udtTENPO_SET()
            Get
                Return fncSET().Select(Function(u) New udtTENPO_SET With {.intCd = u.intCd, .blnTSEL = u.blnSEL}).ToArray()
            End Get
        End Property
    End Class
End Namespace

Namespace Frm部門選択
    Public Structure udtBUMON_SET
        Public intCd As Integer
        Public blnBSEL As Boolean
    End Structure

    Public Class Frm部門選択
        Inherits cls共通処理.Frm選択Base
        Public Sub New()
            MyBase.New("部門選択", "SELECT cd, nm FROM m_bumon WHERE kaisya = @p0 ORDER BY cd")
        End Sub
        Public ReadOnly Property mintBumon_Max As Integer
            Get
                Return mintMax
            End Get
        End Property
        Public ReadOnly Property mudtBUMON_SET As udtBUMON_SET()
            Get
                Return fncSET().Select(Function(u) New udtBUMON_SET With {.intCd = u.intCd, .blnBSEL = u.blnSEL}).ToArray()
            End Get
        End Property
    End Class
End Namespace

Namespace Frm仕入先選択
    Public Class Frm仕入先選択
        Inherits cls共通処理.Frm選択Base
        Public Sub New()
            MyBase.New("仕入先選択", "SELECT cd, nm FROM m_siire WHERE kaisya = @p0 ORDER BY cd")
        End Sub
        Public ReadOnly Property mintSiire_Max As Integer
            Get
                Return mintMax
            End Get
        End Property
        Public ReadOnly Property mudtSiire_SET As cls共通処理.udtSEL()
            Get
                Return fncSET()
            End Get
        End Property
    End Class
End Namespace

Namespace Frmメーカー選択
    Public Class Frmメーカー選択
        Inherits cls共通処理.Frm選択Base
        Public Sub New()
            MyBase.New("ブランド選択", "SELECT cd, nm FROM m_maker WHERE kaisya = @p0 ORDER BY cd")
        End Sub
        Public ReadOnly Property mintmaker_Max As Integer
            Get
                Return mintMax
            End Get
        End Property
        Public ReadOnly Property mudtmaker_SET As cls共通処理.udtSEL()
            Get
                Return fncSET()
            End Get
        End Property
    End Class
End Namespace

Namespace Frm季節選択
    Public Class Frm季節選択
        Inherits cls共通処理.Frm選択Base
        Public Sub New()
            MyBase.New("シーズン選択", "SELECT sub, nm FROM m_sname WHERE kaisya = @p0 AND main = 3 ORDER BY sub")
        End Sub
        Public ReadOnly Property mintKisetu_Max As Integer
            Get
                Return mintMax
            End Get
        End Property
        Public ReadOnly Property mudtKISETU_SET As cls共通処理.udtSEL()
            Get
                Return fncSET()
            End Get
        End Property
    End Class
End Namespace
