' Stand-ins for the vendor's aggregation forms Frm集計明細 (opening stock, stocktake differences)
' and Frmモニター明細 (movement details): modal forms that show progress while their query runs and
' close with the result; closing one before the end sets gblnCancel.

Namespace cls共通処理
    ''' <summary>What both aggregation forms share: condition slots, the WHERE they make, the run and the cancel.</summary>
    Public MustInherit Class Frm集計Base
        Inherits Form
        Public gcnnMate As NpgsqlConnection
        Public gPara基本(40) As udtPara基本
        Public gintBaraType As Integer
        Public gblnCancel As Boolean

        ''' <summary>Column of each condition slot (1 is the date, which each query puts itself).</summary>
        Private Shared ReadOnly mCol As New Dictionary(Of Integer, String) From {
            {3, "tenpo"}, {4, "dai"}, {5, "bun"}, {6, "bumon"}, {7, "siire"}, {8, "maker"}, {9, "class"}, {11, "tanto"},
            {12, "tokui"}, {15, "report"}, {19, "itaku"}, {20, "regi"}, {26, "hinban"}, {27, "colono"}, {28, "sizeno"},
            {29, "kisetu"}, {31, "hinban"}, {32, "colono"}, {33, "sizeno"}}

        Private mWorker As Threading.Thread
        Private mCmd As NpgsqlCommand
        Private mResult As DataTable
        Private mError As Exception
        Private ReadOnly mTimer As New Timer With {.Interval = 50}

        Public Sub New()
            ClientSize = New Size(360, 90)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            Text = "集計中"
            Controls.Add(New Label With {.Text = "データを集計しています。しばらくお待ちください。", .AutoSize = True, .Location = New Point(16, 16)})
            Controls.Add(New ProgressBar With {.Style = ProgressBarStyle.Marquee, .Location = New Point(16, 48), .Size = New Size(328, 18)})
            AddHandler mTimer.Tick, AddressOf subTimer_Tick
        End Sub

        ''' <summary>Clears every condition slot and free list.</summary>
        Public Overridable Sub subPara_new()
            ReDim gPara基本(40)
            gintBaraType = 0
        End Sub

        ''' <summary>The query and its parameters for the current conditions.</summary>
        Protected MustOverride Function fncSQL(ByVal prms As List(Of Object)) As String
        ''' <summary>Takes the finished result.</summary>
        Protected MustOverride Sub subResult(ByVal dt As DataTable)

        ''' <summary>Adds a parameter and returns its placeholder.</summary>
        Protected Shared Function P(ByVal prms As List(Of Object), ByVal v As Object) As String
            prms.Add(v)
            Return "@p" & (prms.Count - 1)
        End Function

        ''' <summary>" AND ..." for every set slot but the date; a free list replaces its slot's range.</summary>
        Protected Overridable Function fncWhere(ByVal prms As List(Of Object)) As String
            Dim sb As New System.Text.StringBuilder
            For Each kv In mCol
                With gPara基本(kv.Key)
                    If Not .blnWhereFlag Then Continue For
                    Dim lst As Integer() = fncFreeList(kv.Key)
                    If lst IsNot Nothing Then
                        sb.Append(" AND " & kv.Value & " = ANY(" & P(prms, lst) & ")")
                    ElseIf kv.Key = 26 Then
                        sb.Append(" AND hinban BETWEEN " & P(prms, fncHinban(True)) & " AND " & P(prms, fncHinban(False)))
                    ElseIf kv.Key = 31 Then
                        sb.Append(" AND hinban BETWEEN " & P(prms, If(.strFrom, "")) & " AND " & P(prms, If(.strTo, "")))
                    Else
                        sb.Append(" AND " & kv.Value & " BETWEEN " & P(prms, .lngFrom) & " AND " & P(prms, .lngTo))
                    End If
                End With
            Next
            Return sb.ToString
        End Function

        ''' <summary>The picked codes standing for slot n, or Nothing.</summary>
        Protected Overridable Function fncFreeList(ByVal n As Integer) As Integer()
            Return Nothing
        End Function

        Protected Overridable Function fncHinban(ByVal blnFrom As Boolean) As String
            Return ""
        End Function

        Private Sub Frm集計Base_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
            gblnCancel = False
            mResult = Nothing
            mError = Nothing
            Dim prms As New List(Of Object)
            mCmd = New NpgsqlCommand(fncSQL(prms), gcnnMate)
            For i As Integer = 0 To prms.Count - 1
                mCmd.Parameters.AddWithValue("p" & i, prms(i))
            Next
            mWorker = New Threading.Thread(AddressOf subRun)
            mWorker.Start()
            mTimer.Start()
        End Sub

        Private Sub subRun()
            Try
                Dim dt As New DataTable
                Using rd = mCmd.ExecuteReader()
                    dt.Load(rd)
                End Using
                mResult = dt
            Catch ex As Exception
                mError = ex
            End Try
        End Sub

        Private Sub subTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
            If mWorker.IsAlive Then Exit Sub
            mTimer.Stop()
            mWorker = Nothing
            If mError IsNot Nothing Then Throw New ApplicationException(Text & ": " & mError.Message, mError)
            subResult(mResult)
            Close()
        End Sub

        ''' <summary>Closed while the query runs: the query is cancelled and gblnCancel set.</summary>
        Private Sub Frm集計Base_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
            If mWorker Is Nothing Then Exit Sub
            mTimer.Stop()
            gblnCancel = True
            Try
                mCmd.Cancel()
            Catch ex As Exception
            End Try
            mWorker.Join()
            mWorker = Nothing
        End Sub
    End Class
End Namespace

Namespace Frm集計明細
    ''' <summary>
    ''' gPara取得(3) set: the stocktake differences (book − counted) dated in the range, one row a
    ''' date, store and product (GDATE, GTENPO, GSYOHN, ZAI_R_KOSU). Otherwise the opening stock: one
    ''' row, TOT1_KOSU = purchases + transfers − sales − stocktake differences dated before the range;
    ''' none when nothing matches.
    ''' </summary>
    Public Class Frm集計明細
        Inherits Frm集計Base
        Public gintDataTableNo, gintTanaDate As Integer
        Public gPara取得(60) As udtPara取得
        Public gPara明細(10) As udtPara取得
        Public gstrHINBANFrom As String = ""
        Public gstrHINBANTo As String = ""
        Public gudtOutTable_1 As New DataTable
        Public mblnTenpoFree, mblnBumonFree, mblnSiireFree, mblnMakerFree, mblnKisetuFree As Boolean
        Public mudtTENPO_SET(), mudtBUMON_SET(), mudtSIIRE_SET(), mudtMAKER_SET(), mudtKISETU_SET() As Integer
        Public mintTENPO_Free_MAX, mintBUMON_Free_MAX, mintSIIRE_Free_MAX, mintMAKER_Free_MAX, mintKISETU_Free_MAX As Integer

        Public Overrides Sub subPara_new()
            MyBase.subPara_new()
            ReDim gPara取得(60)
            ReDim gPara明細(10)
            gstrHINBANFrom = "" : gstrHINBANTo = ""
            mblnTenpoFree = False : mblnBumonFree = False : mblnSiireFree = False : mblnMakerFree = False : mblnKisetuFree = False
        End Sub

        Protected Overrides Function fncFreeList(ByVal n As Integer) As Integer()
            Select Case n
                Case 3 : If mblnTenpoFree Then Return If(mudtTENPO_SET, {})
                Case 6 : If mblnBumonFree Then Return If(mudtBUMON_SET, {})
                Case 7 : If mblnSiireFree Then Return If(mudtSIIRE_SET, {})
                Case 8 : If mblnMakerFree Then Return If(mudtMAKER_SET, {})
                Case 29 : If mblnKisetuFree Then Return If(mudtKISETU_SET, {})
            End Select
            Return Nothing
        End Function

        Protected Overrides Function fncHinban(ByVal blnFrom As Boolean) As String
            Return If(blnFrom, gstrHINBANFrom, gstrHINBANTo)
        End Function

        Protected Overrides Function fncSQL(ByVal prms As List(Of Object)) As String
            If gPara取得(3).blnGetFlag Then
                Dim strDate As String = If(gPara基本(1).blnWhereFlag, " AND s_date BETWEEN " & P(prms, gPara基本(1).lngFrom) & " AND " & P(prms, gPara基本(1).lngTo), "")
                Return "SELECT s_date AS GDATE, tenpo AS GTENPO, jan AS GSYOHN, SUM(book - counted) AS ZAI_R_KOSU FROM t_tana WHERE true" &
                       strDate & fncWhere(prms) & " GROUP BY s_date, tenpo, jan ORDER BY 1, 2, 3"
            End If
            Dim strBefore As String = If(gPara基本(1).blnWhereFlag, " AND s_date < " & P(prms, gPara基本(1).lngFrom), "")
            Dim strWhere As String = fncWhere(prms)
            Return "SELECT SUM(kosu) AS TOT1_KOSU FROM (" &
                   "SELECT CASE kind WHEN 34 THEN -kosu ELSE kosu END AS kosu FROM t_ido WHERE true" & strBefore & strWhere &
                   " UNION ALL SELECT counted - book FROM t_tana WHERE true" & strBefore & strWhere & ") x HAVING COUNT(*) > 0"
        End Function

        Protected Overrides Sub subResult(ByVal dt As DataTable)
            gudtOutTable_1 = dt
        End Sub
    End Class
End Namespace

Namespace Frmモニター明細
    ''' <summary>The movements of kind gintTABLE (34 sales, 36 purchases, 38 transfers) dated in the range.</summary>
    Public Class Frmモニター明細
        Inherits Frm集計Base
        Public gintTABLE As Integer
        Public gblnGeT明細, gblnGet合計, gblnFrmDisp As Boolean
        Public gPara取得M(60) As udtPara取得
        Public gdtbOutTableM As New DataTable

        Public Overrides Sub subPara_new()
            MyBase.subPara_new()
            ReDim gPara取得M(60)
        End Sub

        Protected Overrides Function fncSQL(ByVal prms As List(Of Object)) As String
            Dim strDate As String = If(gPara基本(1).blnWhereFlag, " AND s_date BETWEEN " & P(prms, gPara基本(1).lngFrom) & " AND " & P(prms, gPara基本(1).lngTo), "")
            Return "SELECT s_date AS S_DATE, kubn AS KUBN, denp AS DENP, tenpo AS TENPO, siire AS SIIRE, aten AS ATEN, jan AS JAN, color AS COLOR," &
                   " colono AS COLONO, ssize AS SSIZE, sizeno AS SIZENO, kosu AS KOSU FROM t_ido WHERE kind = " & P(prms, gintTABLE) &
                   strDate & fncWhere(prms) & " ORDER BY s_date, kubn, denp"
        End Function

        Protected Overrides Sub subResult(ByVal dt As DataTable)
            gdtbOutTableM = dt
        End Sub
    End Class
End Namespace
