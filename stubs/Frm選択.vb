' Stand-ins for the vendor's free-selection pickers Frm店舗選択, Frm部門選択, Frm仕入先選択, Frmメーカー選択
' and Frm季節選択: a checked list of a master's codes and names; F12 (確定) keeps the ticks.
Imports Npgsql

Namespace cls共通処理
    Public MustInherit Class Frm選択Base
        Inherits Form
        Public mcnnMate As NpgsqlConnection
        Public mintKAISYA As Integer
        Protected ReadOnly mList As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
        Private ReadOnly mCodes As New List(Of Integer)

        Public Sub New(ByVal title As String)
            Text = title
            ClientSize = New Size(320, 420)
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            KeyPreview = True
            Dim ok As New Button With {.Text = "F12 確定", .Dock = DockStyle.Bottom, .Height = 32}
            AddHandler ok.Click, Sub() subOK()
            Controls.Add(mList)
            Controls.Add(ok)
        End Sub

        ''' <summary>Code and name of every entry of the master.</summary>
        Protected MustOverride Function fncSQL() As String
        ''' <summary>Keeps entry i: its code and whether it is ticked; n is the entry count.</summary>
        Protected MustOverride Sub subSet(ByVal n As Integer, ByVal i As Integer, ByVal intCd As Integer, ByVal blnSel As Boolean)
        Protected MustOverride Function fncSel(ByVal i As Integer) As Boolean

        Private Sub Frm選択Base_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            If mCodes.Count > 0 Then Exit Sub
            For Each r As DataRow In DB.Query(mcnnMate, fncSQL(), mintKAISYA).Rows
                mCodes.Add(r(0))
                mList.Items.Add(Format(r(0), "#0") & " " & r(1))
            Next
        End Sub

        Private Sub Frm選択Base_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
            For i As Integer = 0 To mCodes.Count - 1
                mList.SetItemChecked(i, fncSel(i))
            Next
        End Sub

        Private Sub Frm選択Base_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode = Keys.F12 Then subOK()
            If e.KeyCode = Keys.F1 OrElse e.KeyCode = Keys.Escape Then Close()
        End Sub

        Private Sub subOK()
            For i As Integer = 0 To mCodes.Count - 1
                subSet(mCodes.Count, i, mCodes(i), mList.GetItemChecked(i))
            Next
            Close()
        End Sub
    End Class
End Namespace

Namespace Frm店舗選択
    Public Structure udtTENPO_SET
        Public intCd As Integer
        Public blnTSEL As Boolean
    End Structure

    Public Class Frm店舗選択
        Inherits cls共通処理.Frm選択Base
        Public mintTenpo_Max As Integer
        Public mudtTENPO_SET(-1) As udtTENPO_SET
        Public Sub New()
            MyBase.New("店舗選択")
        End Sub
        Protected Overrides Function fncSQL() As String
            Return "SELECT cd, nm FROM m_tenpo WHERE kaisya = @p0 ORDER BY cd"
        End Function
        Protected Overrides Function fncSel(ByVal i As Integer) As Boolean
            Return i < mintTenpo_Max AndAlso mudtTENPO_SET(i).blnTSEL
        End Function
        Protected Overrides Sub subSet(ByVal n As Integer, ByVal i As Integer, ByVal intCd As Integer, ByVal blnSel As Boolean)
            mintTenpo_Max = n
            ReDim Preserve mudtTENPO_SET(n - 1)
            mudtTENPO_SET(i).intCd = intCd
            mudtTENPO_SET(i).blnTSEL = blnSel
        End Sub
    End Class
End Namespace

Namespace Frm部門選択
    Public Structure udtBUMON_SET
        Public intCd As Integer
        Public blnBSEL As Boolean
    End Structure

    Public Class Frm部門選択
        Inherits cls共通処理.Frm選択Base
        Public mintBumon_Max As Integer
        Public mudtBUMON_SET(-1) As udtBUMON_SET
        Public Sub New()
            MyBase.New("部門選択")
        End Sub
        Protected Overrides Function fncSQL() As String
            Return "SELECT cd, nm FROM m_bumon WHERE kaisya = @p0 ORDER BY cd"
        End Function
        Protected Overrides Function fncSel(ByVal i As Integer) As Boolean
            Return i < mintBumon_Max AndAlso mudtBUMON_SET(i).blnBSEL
        End Function
        Protected Overrides Sub subSet(ByVal n As Integer, ByVal i As Integer, ByVal intCd As Integer, ByVal blnSel As Boolean)
            mintBumon_Max = n
            ReDim Preserve mudtBUMON_SET(n - 1)
            mudtBUMON_SET(i).intCd = intCd
            mudtBUMON_SET(i).blnBSEL = blnSel
        End Sub
    End Class
End Namespace

Namespace cls共通処理
    ''' <summary>An entry of the supplier, brand and season pickers.</summary>
    Public Structure udtSEL
        Public intCd As Integer
        Public blnSEL As Boolean
    End Structure

    ''' <summary>A picker whose entries are udtSEL rows.</summary>
    Public MustInherit Class Frm選択SEL
        Inherits Frm選択Base
        Protected mudtSET(-1) As udtSEL
        Protected mintMax As Integer
        Public Sub New(ByVal title As String)
            MyBase.New(title)
        End Sub
        Protected Overrides Function fncSel(ByVal i As Integer) As Boolean
            Return i < mintMax AndAlso mudtSET(i).blnSEL
        End Function
        Protected Overrides Sub subSet(ByVal n As Integer, ByVal i As Integer, ByVal intCd As Integer, ByVal blnSel As Boolean)
            mintMax = n
            ReDim Preserve mudtSET(n - 1)
            mudtSET(i).intCd = intCd
            mudtSET(i).blnSEL = blnSel
        End Sub
    End Class
End Namespace

Namespace Frm仕入先選択
    Public Class Frm仕入先選択
        Inherits cls共通処理.Frm選択SEL
        Public Sub New()
            MyBase.New("仕入先選択")
        End Sub
        Public ReadOnly Property mintSiire_Max As Integer
            Get
                Return mintMax
            End Get
        End Property
        Public ReadOnly Property mudtSiire_SET As cls共通処理.udtSEL()
            Get
                Return mudtSET
            End Get
        End Property
        Protected Overrides Function fncSQL() As String
            Return "SELECT cd, nm FROM m_siire WHERE kaisya = @p0 ORDER BY cd"
        End Function
    End Class
End Namespace

Namespace Frmメーカー選択
    Public Class Frmメーカー選択
        Inherits cls共通処理.Frm選択SEL
        Public Sub New()
            MyBase.New("ブランド選択")
        End Sub
        Public ReadOnly Property mintmaker_Max As Integer
            Get
                Return mintMax
            End Get
        End Property
        Public ReadOnly Property mudtmaker_SET As cls共通処理.udtSEL()
            Get
                Return mudtSET
            End Get
        End Property
        Protected Overrides Function fncSQL() As String
            Return "SELECT cd, nm FROM m_maker WHERE kaisya = @p0 ORDER BY cd"
        End Function
    End Class
End Namespace

Namespace Frm季節選択
    Public Class Frm季節選択
        Inherits cls共通処理.Frm選択SEL
        Public Sub New()
            MyBase.New("シーズン選択")
        End Sub
        Public ReadOnly Property mintKisetu_Max As Integer
            Get
                Return mintMax
            End Get
        End Property
        Public ReadOnly Property mudtKISETU_SET As cls共通処理.udtSEL()
            Get
                Return mudtSET
            End Get
        End Property
        Protected Overrides Function fncSQL() As String
            Return "SELECT sub, nm FROM m_sname WHERE kaisya = @p0 AND main = 3 ORDER BY sub"
        End Function
    End Class
End Namespace
