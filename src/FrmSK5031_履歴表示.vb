' *********************************************************************************
' 　機能：履歴表示　画面処理  [ＳＫ５０３１]
' 　作成：11/19
' *********************************************************************************

Public Class FrmSK5031_履歴表示

    ''' <summary>
    ''' Snapshot of the panel's enabled flags, filled for indices 1 to 24 once the function keys are
    ''' configured in the Shown handler; index 0 is never copied.
    ''' </summary>
    Dim Fkey(24) As Boolean
    '*** 20110509 CHANGE START ***************************************************
    Const C_F終了 As Integer = 1
    '*** 20110509 CHANGE END *****************************************************
    Const C_F中止 As Integer = 3
    ''' <summary>
    ''' These values are compared with the key number raised by CntFP.cntFkey_Down; only 終了, 印刷, 即印刷
    ''' and ＰＤＦ have branches in the handler.
    ''' </summary>
    Const C_F印刷 As Integer = 5
    Const C_F即印刷 As Integer = 6
    Const C_FＰＤＦ As Integer = 7
    Const C_FＣＳＶ As Integer = 8
    Const C_F実行 As Integer = 12
    Const C_F担当 As Integer = 13
    Const C_F設定 As Integer = 17

    ''' <summary>
    ''' Configures the function panel, then binds and sizes the grid; it runs on Shown, so the panel
    ''' settings apply each time the form first appears.
    ''' </summary>
    Private Sub FrmSK5031_履歴表示_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        CntHP.mcntHP_Disp()
        'ファンクション初期設定
        CntFP.mcntFPintF_FUNC(0) = True
        'Ｆ１：終了
        CntFP.mcntFPintF_FUNC(1) = True
        ' F1 is labelled 戻る, and its key number equals C_F終了, so pressing it closes the form.
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "戻る"
        '*** 20110421 CHANGE START ***************************************************
        CntFP.mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
        CntFP.mcntFPcolFColor(1) = System.Drawing.Color.Black
        '*** 20110421 CHANGE END *****************************************************

        'Ｆ５：印刷
        CntFP.mcntFPintF_FUNC(5) = True
        CntFP.mcntFPstrL_NAME(5) = "F5"
        ' The F5 button is labelled 表示 but is handled as C_F印刷, which opens the print form with
        ' gintPrintType 1.
        CntFP.mcntFPstrB_NAME(5) = "表示"
        '*** 20110421 CHANGE START ***************************************************
        CntFP.mcntFPcolBColor(5) = gcolB表示
        CntFP.mcntFPcolFColor(5) = gcolF表示
        '*** 20110421 CHANGE END *****************************************************

        'Ｆ６：即印刷
        CntFP.mcntFPintF_FUNC(6) = True
        CntFP.mcntFPstrL_NAME(6) = "F6"
        CntFP.mcntFPstrB_NAME(6) = "即印字"
        '*** 20110421 CHANGE START ***************************************************
        CntFP.mcntFPcolBColor(6) = gcolB即印字
        CntFP.mcntFPcolFColor(6) = gcolF即印字
        '*** 20110421 CHANGE END *****************************************************

        'Ｆ７：ＰＤＦ
        CntFP.mcntFPintF_FUNC(7) = True
        CntFP.mcntFPstrL_NAME(7) = "F7"
        CntFP.mcntFPstrB_NAME(7) = "ＰＤＦ"
        '*** 20110421 CHANGE START ***************************************************
        CntFP.mcntFPcolBColor(7) = gcolBＰＤＦ
        CntFP.mcntFPcolFColor(7) = gcolFＰＤＦ
        '*** 20110421 CHANGE END *****************************************************

        For intWk As Integer = 1 To 24
            ' Copied only after all flags are set, so Fkey matches what the panel will show.
            Fkey(intWk) = CntFP.mcntFPintF_FUNC(intWk)
        Next

        ' Redraws the panel only after every flag, label and colour above has been assigned.
        CntFP.cntsubFP_Disp(1)

        ' The grid stays hidden while it is rebound to gdtbMain and resized, and is shown again
        ' only after the width is set.
        Me.dgvRireki.Visible = False

        Me.dgvRireki.DataSource = gdtbMain

        ' The width depends on the row count: 14 rows give 791, and 13 or fewer give 773.
        If gdtbMain.Rows.Count > 13 Then
            Me.dgvRireki.Width = 791
        Else
            Me.dgvRireki.Width = 773
        End If

        Me.dgvRireki.Visible = True
        Me.dgvRireki.Focus()
    End Sub

    ''' <summary>
    ''' F1 to F12 go to the panel as keys 1 to 12.
    ''' </summary>
    Private Sub FrmSK5031_履歴表示_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'ファンクションキー使用可チェック
        'ファンクションキー使用可の場合、該当処理へ遷移(Key入力イベント)
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            ' Converts the key to a panel number, for example F5 (116) minus F1 (112) plus 1 gives
            ' 5, and lets the panel check whether that key is enabled.
            CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        End If
    End Sub

    ''' <summary>
    ''' Receives the key number from the panel; a new mFrmRptPrint is created on each call, and each
    ''' branch shows it at most once.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Dim frmPrint As New mFrmRptPrint
        Dim lngRtn As Integer

        Select Case e
            Case Is = C_F終了
                Call Me.Close()
            Case Is = C_F印刷
                ' Plain display clears any leftover message before the print form opens.
                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()
                ' The global gintPrintType is set before ShowDialog, giving 1 for display, 2 for
                ' immediate print and 3 for PDF.
                gintPrintType = 1
                frmPrint.ShowDialog()
                frmPrint.Dispose()
                frmPrint = Nothing
            Case Is = C_F即印刷
                '即印刷メッセージ表示
                With gobjCommDB
                    ' The message is replaced only when FncGET_MSG succeeds; otherwise the
                    ' previous text stays on the panel.
                    If .FncGET_MSG(24, 24) = True Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()
                gintPrintType = 2
                frmPrint.ShowDialog()
                frmPrint.Dispose()
                frmPrint = Nothing

                '印刷済メッセージ表示
                With gobjCommDB
                    ' After the dialog closes, the panel shows the printed message in place of the
                    ' in-progress one.
                    If .FncGET_MSG(25, 25) = True Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()
            Case Is = C_FＰＤＦ
                'ＰＤＦ処理中メッセージ表示
                With gobjCommDB
                    If .FncGET_MSG(28, 28) = True Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()
                'データエクスポート処理
                lngRtn = subPDFFile_Out()
                '「書出し成功」の時
                If lngRtn = 0 Then
                    ' The print form opens in PDF mode only when subPDFFile_Out returned status 0.
                    gintPrintType = 3
                    frmPrint.ShowDialog()
                    frmPrint.Dispose()
                    frmPrint = Nothing
                End If
                'ＰＤＦ処理済メッセージ表示（書き出さなかった時は処理中メッセージを消す）
                With gobjCommDB
                    ' A nonzero status clears the in-progress message on this form, while the
                    ' status message from subPDFFile_Out goes to gFrmプリント範囲's panel.
                    If lngRtn <> 0 Then
                        CntFP.mcntFPstrMsg = ""
                    ElseIf .FncGET_MSG(29, 29) = True Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()
        End Select
    End Sub

    Private Sub FrmSK5031_履歴表示_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub lblHCOLO_Click(sender As System.Object, e As System.EventArgs) Handles lblHCOLO.Click

    End Sub

    '***************************
    '*　ＰＤＦ書き出し
    '***************************
    Private Function subPDFFile_Out() As Integer
        'タイトル
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"
        'パス
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH
        'ファイル名
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"
        'フィルタ
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        ' Filter_Chk holds the extension, paired with the dialog filter set just above.
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"

        'ダイアログボックスコール
        gobjCommDB.pfcCSV_Write_Main()

        'ファイル名取得
        Dim strOTName As String = gobjCommDB.mstrCSV_Write_File_Name
        ' After pfcCSV_Write_Main returns, its status is read from mintCSV_Write_Status and drives
        ' both the message chosen below and the caller's branch.
        Dim intRtn As Integer = gobjCommDB.mintCSV_Write_Status


        ' Status 0, 1, 2 and any other value each pick their own message, and each is written to
        ' gFrmプリント範囲.CntFP rather than to this form's panel.
        Select Case intRtn
            Case 0
                'PDF書き出し終了　⇒　「PDF処理済み」
                With gobjCommDB
                    If .FncGET_MSG(29, 29) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                ' Unlike the other cases, this redraw comes after the With block, but the effect
                ' is the same.
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case 1
                With gobjCommDB
                    If .FncGET_MSG(21, 21) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                End With
            Case 2
                With gobjCommDB
                    If .FncGET_MSG(23, 23) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                End With
            Case Else
                With gobjCommDB
                    If .FncGET_MSG(20, 20) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                End With
        End Select

        ' The status is returned unchanged, and the caller treats only 0 as success.
        Return intRtn

    End Function

End Class
