' *********************************************************************************
' 　機能：帳票出力　画面処理  [ＳＫ５０３１]
' *********************************************************************************

''' <summary>
''' Makes RptSK5031_Out from gdtbMain and runs it; then, by gintPrintType, shows it in the viewer
''' (1), prints it (2) or exports it as PDF to gobjCommDB.mstrCSV_Write_File_Name (3).
''' </summary>
Public Class mFrmRptPrint

    Private mRpt As RptSK5031_Out

    Private Sub mFrmRptPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gstrPGMID & "プレビュー"
        mRpt = New RptSK5031_Out
        mRpt.Run()
        If gintPrintType = 1 Then
            Viewer1.Document = mRpt.Document
        End If
    End Sub

    Private Sub mFrmRptPrint_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 OrElse e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Select Case gintPrintType
            Case 2  '即印字　画面定義のプリンター、無ければ初期設定のプリンター
                mRpt.Document.Printer.PrinterName = If(gstrPrinterNm.Trim <> "", gstrPrinterNm.Trim, gstrIniプリンター)
                mRpt.Document.Print(False, False)
                Me.Close()
            Case 3  'ＰＤＦ
                Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
                pdf.Export(mRpt.Document, gobjCommDB.mstrCSV_Write_File_Name)
                Me.Close()
        End Select
    End Sub

End Class
