' *********************************************************************************
' 　機能：処理対象商品設定　画面処理  [ＳＫ５０３１]
' *********************************************************************************

''' <summary>
''' The processing-target product settings screen: header and function-key panels; F1 closes it.
''' </summary>
Public Class FrmSK5031_設定

    Const C_F終了 As Integer = 1

    ''' <summary>
    ''' On Shown, the header panel is reset, given the title in slot 0 and redrawn; then the key
    ''' panel is reset, slot 0 and F1 are switched on, and cntsubFP_Disp(1) draws the keys with
    ''' their captions and colours.
    ''' </summary>
    Private Sub FrmSK5031_設定_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        CntHP.mcntHP_Init()
        CntHP.mcntHP_NAME(0) = "処理対象商品設定"
        CntHP.mcntHP_Disp()
        CntFP.mcntFP_Init()
        CntFP.mcntFPintF_FUNC(0) = True
        'Ｆ１：戻る
        CntFP.mcntFPintF_FUNC(1) = True
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "戻る"
        CntFP.mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
        CntFP.mcntFPcolFColor(1) = System.Drawing.Color.Black
        CntFP.cntsubFP_Disp(1)
    End Sub

    Private Sub FrmSK5031_設定_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            ' F1 to F12 become panel key numbers 1 to 12 by their offset from Keys.F1, so F1 gives
            ' 1, the value of C_F終了.
            CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            ' Key 1 is the only case handled; any other key number falls through and nothing
            ' happens.
            Case Is = C_F終了
                Call Me.Close()
        End Select
    End Sub

End Class
