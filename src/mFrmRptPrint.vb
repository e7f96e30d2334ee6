' *********************************************************************************
' 　機能：帳票出力　画面処理  [ＳＫ５０３１]
' *********************************************************************************

''' <summary>
''' Makes RptSK5031_Out from gdtbMain and runs it; then, by gintPrintType, shows it in the viewer
''' (1), prints it (2) or exports it as PDF to gobjCommDB.mstrCSV_Write_File_Name (3).
''' </summary>
Public Class mFrmRptPrint
    Inherits System.Windows.Forms.Form

    Private mRpt As RptSK5031_Out

    Public Sub New()
        Me.Text = gstrPGMID & "プレビュー"
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
    End Sub

    Private Sub mFrmRptPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mRpt = New RptSK5031_Out
        mRpt.Run()
        If gintPrintType = 1 Then
            Dim vwr As New DataDynamics.ActiveReports.Viewer.Viewer With {.Dock = DockStyle.Fill}
            vwr.Document = mRpt.Document
            Me.Controls.Add(vwr)
            Dim btn As New Button With {.Text = "F1 閉じる", .Dock = DockStyle.Top, .Height = 30}
            AddHandler btn.Click, Sub() Me.Close()
            Me.Controls.Add(btn)
            Me.KeyPreview = True
        End If
    End Sub

    Private Sub mFrmRptPrint_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 OrElse e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Select Case gintPrintType
            Case 2  '即印字
                mRpt.Document.Print(If(gstrPrinterNm.Trim = "", "既定のプリンター", gstrPrinterNm.Trim))
                Me.Close()
            Case 3  'ＰＤＦ
                Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
                pdf.Export(mRpt.Document, gobjCommDB.mstrCSV_Write_File_Name)
                Me.Close()
        End Select
    End Sub

End Class
