' Stand-ins for the vendor's master classes (clsTENPO, clsSIIRE, clsBUMON, clsTANTO, clsMAKER,
' clsHINBAN, clsSYOHN, clsSNAME, clsSYSTM, clsMs_Get): lookups on the master tables of the
' database, with the members the program calls.

''' <summary>What every master class holds: the shared connection and the common object.</summary>
Public MustInherit Class clsMaster
    Public mcnnMate As NpgsqlConnection
    Public mobjcommDB As clsCommDB.clsCommDB
    Public mintKAISYA As Integer

    ''' <summary>Fills dt's CD and NM columns from a code/name query.</summary>
    Protected Sub subFill(ByVal dt As DataTable, ByVal sql As String, ParamArray prms() As Object)
        For Each r As DataRow In DB.Query(mcnnMate, sql, prms).Rows
            dt.Rows.Add(r(0), r(1))
        Next
    End Sub
End Class

Namespace clsTENPO
    Public Class clsTENPO
        Inherits clsMaster
        Public Sub fncSQL_DataTable_Index_Get(ByVal dt As DataTable)
            subFill(dt, "SELECT cd, nm FROM m_tenpo WHERE kaisya = @p0 ORDER BY cd", mintKAISYA)
        End Sub
    End Class
End Namespace

Namespace clsSIIRE
    Public Class clsSIIRE
        Inherits clsMaster
        Public Sub fncSQL_DataTable_Index_Get(ByVal dt As DataTable)
            subFill(dt, "SELECT cd, nm FROM m_siire WHERE kaisya = @p0 ORDER BY cd", mintKAISYA)
        End Sub
    End Class
End Namespace

Namespace clsBUMON
    Public Class clsBUMON
        Inherits clsMaster
    End Class
End Namespace

Namespace clsTANTO
    Public Class clsTANTO
        Inherits clsMaster
    End Class
End Namespace

Namespace clsMs_Get
    Public Class clsMs_Get
        Inherits clsMaster
    End Class
End Namespace

Namespace clsMAKER
    Public Class clsMAKER
        Inherits clsMaster
        Public mintCd As Integer
        Public mstrMaker_Name As String = ""

        ''' <summary>Reads the brand's name; an unknown brand gives an empty name and False.</summary>
        Public Function fncMaker_Check() As Boolean
            Dim o As Object = DB.Scalar(mcnnMate, "SELECT nm FROM m_maker WHERE kaisya = @p0 AND cd = @p1", mintKAISYA, mintCd)
            mstrMaker_Name = If(o, "")
            Return o IsNot Nothing
        End Function
    End Class
End Namespace

Namespace clsHINBAN
    Public Class clsHINBAN
        Inherits clsMaster
        Public mintMAKER As Integer
        Public mstrHINBAN As String = ""
        Public mstrHINBAN_NM As String = ""

        ''' <summary>Reads the style's name; an unknown style gives an empty name and False.</summary>
        Public Function Fnc品番_Check() As Boolean
            Dim o As Object = DB.Scalar(mcnnMate, "SELECT nm FROM m_hinban WHERE kaisya = @p0 AND maker = @p1 AND hinban = @p2", mintKAISYA, mintMAKER, mstrHINBAN)
            mstrHINBAN_NM = If(o, "")
            Return o IsNot Nothing
        End Function
    End Class
End Namespace

Namespace clsSYOHN
    Public Structure udtSYOHN
        Public mintKAISYA, mintTENPO, mintMAKER, mintCOLONO, mintSIZENO As Integer
        Public mlngCD As Long
        Public mstrHINBAN, mstrNM, mstrCOLOR, mstrSSIZE As String
    End Structure

    Public Class clsSYOHN
        Inherits clsMaster
        Public mudtSYOHN(0) As udtSYOHN
        ''' <summary>1: products are common to all stores, so they are read under store 0.</summary>
        Public mintSyohnTenpoLock As Integer

        Public Sub sub商品_Clear_All()
            mudtSYOHN(0) = New udtSYOHN With {.mstrHINBAN = "", .mstrNM = "", .mstrCOLOR = "", .mstrSSIZE = ""}
        End Sub

        ''' <summary>Reads the product (company, store, JAN) into mudtSYOHN(0); False when unknown.</summary>
        Public Function fnc商品_get() As Boolean
            With mudtSYOHN(0)
                Dim dt As DataTable = DB.Query(mcnnMate, "SELECT nm, maker, hinban, colono, sizeno, color, ssize FROM m_syohn WHERE kaisya = @p0 AND tenpo = @p1 AND cd = @p2",
                                               .mintKAISYA, If(mintSyohnTenpoLock = 1, 0, .mintTENPO), .mlngCD)
                If dt.Rows.Count = 0 Then Return False
                Dim r As DataRow = dt.Rows(0)
                .mstrNM = r("nm") : .mintMAKER = r("maker") : .mstrHINBAN = r("hinban")
                .mintCOLONO = r("colono") : .mintSIZENO = r("sizeno") : .mstrCOLOR = r("color") : .mstrSSIZE = r("ssize")
            End With
            Return True
        End Function
    End Class
End Namespace

Namespace clsSNAME
    Public Structure udtSNAME
        Public mintKAISYA, mintMAIN As Integer
        Public mlngSUB As Long
        Public mstrNM As String
        Public mdecVALUE1 As Decimal
    End Structure

    ''' <summary>The name table: main key (6 sizes, 8 colours, 999 switches ...) and sub key.</summary>
    Public Class clsSNAME
        Inherits clsMaster
        Public mudtSNAME(0) As udtSNAME
        Public mintMain As Integer
        Public mlngSub As Long
        Public mstrSname_Name As String = ""

        ''' <summary>Reads the entry mudtSNAME(0) names (name and VALUE1); False when missing.</summary>
        Public Function fncその他名_get() As Boolean
            With mudtSNAME(0)
                Dim dt As DataTable = DB.Query(mcnnMate, "SELECT nm, value1 FROM m_sname WHERE kaisya = @p0 AND main = @p1 AND sub = @p2", .mintKAISYA, .mintMAIN, .mlngSUB)
                If dt.Rows.Count = 0 Then Return False
                .mstrNM = dt.Rows(0)("nm")
                .mdecVALUE1 = dt.Rows(0)("value1")
            End With
            Return True
        End Function

        ''' <summary>Reads the name of (mintKaisya, mintMain, mlngSub); unknown gives an empty name and False.</summary>
        Public Function fncSname_Check() As Boolean
            Dim o As Object = DB.Scalar(mcnnMate, "SELECT nm FROM m_sname WHERE kaisya = @p0 AND main = @p1 AND sub = @p2", mintKAISYA, mintMain, mlngSub)
            mstrSname_Name = If(o, "")
            Return o IsNot Nothing
        End Function

        ''' <summary>Fills dt's CD and NM with every entry of main key mintMain.</summary>
        Public Sub fncSNAME_DataTable_Get_NM(ByVal dt As DataTable)
            subFill(dt, "SELECT sub, nm FROM m_sname WHERE kaisya = @p0 AND main = @p1 ORDER BY sub", mintKAISYA, mintMain)
        End Sub
    End Class
End Namespace

Namespace clsSYSTM
    Public Structure udtSYSTM
        Public mintKAISYA, mintHAJIME, mintSIME As Integer
    End Structure

    ''' <summary>The system table: first month of the business year and closing day.</summary>
    Public Class clsSYSTM
        Inherits clsMaster
        Public mudtSYSTM(0) As udtSYSTM

        Public Sub subシステム_Clear_All()
            mudtSYSTM(0) = New udtSYSTM
        End Sub

        Public Function fncシステム_get() As Boolean
            With mudtSYSTM(0)
                Dim dt As DataTable = DB.Query(mcnnMate, "SELECT hajime, sime FROM m_systm WHERE kaisya = @p0", .mintKAISYA)
                If dt.Rows.Count = 0 Then Return False
                .mintHAJIME = dt.Rows(0)("hajime")
                .mintSIME = dt.Rows(0)("sime")
            End With
            Return True
        End Function
    End Class
End Namespace
