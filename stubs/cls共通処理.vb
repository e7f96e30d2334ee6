' Stand-in for the vendor's shared library cls共通処理: the structure types that the program and the
' range dialog share (screen definition rows, check and radio rows, report headers, command line),
' and the condition slots handed to the aggregation forms.
Namespace cls共通処理

    ''' <summary>One row of the screen definition (Name, Flag, Key, PosX ... Memo2).</summary>
    Public Structure udt項目Data
        Public mstrName As String
        Public mintFlag As Integer
        Public mintKey As Integer
        Public mintPosX As Integer
        Public mintPosY As Integer
        Public mintIndex As Integer
        Public mintTabStop As Integer
        Public mintHome As Integer
        Public mintOrder As Integer
        Public mintNoteFlag As Integer
        Public mstrNoteContents As String
        Public mintToTxtFlag As Integer
        Public mlngInitFrom As Long
        Public mlngInitTo As Long
        Public mstrInitFrom As String
        Public mstrInitTo As String
        Public mintNnsMaxByte As Integer
        Public mintCopyFlag As Integer
        Public mstrMemo1 As String
        Public mstrMemo2 As String
    End Structure

    ''' <summary>A check box or radio group: caption, place, size and options 1 to 8.</summary>
    Public Structure udtチェック項目Data
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mintLocationX, mintLocationY, mintSizeWidth, mintSizeHeight As Integer
        Public mblnchkNm1Flag, mblnchkNm2Flag, mblnchkNm3Flag, mblnchkNm4Flag, mblnchkNm5Flag, mblnchkNm6Flag, mblnchkNm7Flag, mblnchkNm8Flag As Boolean
        Public mintchkNm1_X, mintchkNm2_X, mintchkNm3_X, mintchkNm4_X, mintchkNm5_X, mintchkNm6_X, mintchkNm7_X, mintchkNm8_X As Integer
        Public mintchkNm1_Y, mintchkNm2_Y, mintchkNm3_Y, mintchkNm4_Y, mintchkNm5_Y, mintchkNm6_Y, mintchkNm7_Y, mintchkNm8_Y As Integer
        Public mstrchkNm1, mstrchkNm2, mstrchkNm3, mstrchkNm4, mstrchkNm5, mstrchkNm6, mstrchkNm7, mstrchkNm8 As String
        Public mblnchkNm1_Chk, mblnchkNm2_Chk, mblnchkNm3_Chk, mblnchkNm4_Chk, mblnchkNm5_Chk, mblnchkNm6_Chk, mblnchkNm7_Chk, mblnchkNm8_Chk As Boolean

        ''' <summary>Option n (1 to 8) as flag, X, Y, caption and checked state.</summary>
        Public Function Opt(ByVal n As Integer) As Object()
            Select Case n
                Case 1 : Return {mblnchkNm1Flag, mintchkNm1_X, mintchkNm1_Y, mstrchkNm1, mblnchkNm1_Chk}
                Case 2 : Return {mblnchkNm2Flag, mintchkNm2_X, mintchkNm2_Y, mstrchkNm2, mblnchkNm2_Chk}
                Case 3 : Return {mblnchkNm3Flag, mintchkNm3_X, mintchkNm3_Y, mstrchkNm3, mblnchkNm3_Chk}
                Case 4 : Return {mblnchkNm4Flag, mintchkNm4_X, mintchkNm4_Y, mstrchkNm4, mblnchkNm4_Chk}
                Case 5 : Return {mblnchkNm5Flag, mintchkNm5_X, mintchkNm5_Y, mstrchkNm5, mblnchkNm5_Chk}
                Case 6 : Return {mblnchkNm6Flag, mintchkNm6_X, mintchkNm6_Y, mstrchkNm6, mblnchkNm6_Chk}
                Case 7 : Return {mblnchkNm7Flag, mintchkNm7_X, mintchkNm7_Y, mstrchkNm7, mblnchkNm7_Chk}
                Case Else : Return {mblnchkNm8Flag, mintchkNm8_X, mintchkNm8_Y, mstrchkNm8, mblnchkNm8_Chk}
            End Select
        End Function

        ''' <summary>Sets the checked state of option n.</summary>
        Public Sub SetChk(ByVal n As Integer, ByVal v As Boolean)
            Select Case n
                Case 1 : mblnchkNm1_Chk = v
                Case 2 : mblnchkNm2_Chk = v
                Case 3 : mblnchkNm3_Chk = v
                Case 4 : mblnchkNm4_Chk = v
                Case 5 : mblnchkNm5_Chk = v
                Case 6 : mblnchkNm6_Chk = v
                Case 7 : mblnchkNm7_Chk = v
                Case Else : mblnchkNm8_Chk = v
            End Select
        End Sub
    End Structure

    ''' <summary>Report column headings 1 to 30.</summary>
    Public Structure udt帳票ヘッダー項目Data
        Public mstrHeaderNm1, mstrHeaderNm2, mstrHeaderNm3, mstrHeaderNm4, mstrHeaderNm5, mstrHeaderNm6, mstrHeaderNm7, mstrHeaderNm8, mstrHeaderNm9, mstrHeaderNm10 As String
        Public mstrHeaderNm11, mstrHeaderNm12, mstrHeaderNm13, mstrHeaderNm14, mstrHeaderNm15, mstrHeaderNm16, mstrHeaderNm17, mstrHeaderNm18, mstrHeaderNm19, mstrHeaderNm20 As String
        Public mstrHeaderNm21, mstrHeaderNm22, mstrHeaderNm23, mstrHeaderNm24, mstrHeaderNm25, mstrHeaderNm26, mstrHeaderNm27, mstrHeaderNm28, mstrHeaderNm29, mstrHeaderNm30 As String
    End Structure

    ''' <summary>One item of the command line.</summary>
    Public Structure udtCommandData
        Public mstrConnand As String
    End Structure

    ''' <summary>A condition slot of the aggregation forms: a From-To range (numbers or text) and its group position.</summary>
    Public Structure udtPara基本
        Public blnWhereFlag As Boolean
        Public lngFrom As Long
        Public lngTo As Long
        Public strFrom As String
        Public strTo As String
        Public intGroup As Integer
    End Structure

    ''' <summary>An item to fetch (a total, a detail) from the aggregation forms.</summary>
    Public Structure udtPara取得
        Public blnGetFlag As Boolean
        Public intTotal41 As Integer
    End Structure

End Namespace
