''' <summary>F12 checks, the style history and its screen, no rows, cancel, a second inquiry.</summary>
Public Class HistoryTests
    ''' <summary>
    ''' Each test starts from a freshly loaded database and a new settings file, with the screen
    ''' definition file deleted, so no test sees state left by another.
    ''' </summary>
    Public Sub New()
        Harness.LoadDb()
        Harness.WriteIni()
        If IO.File.Exists(Harness.DefFile) Then IO.File.Delete(Harness.DefFile)
    End Sub

    <Fact>
    Public Sub F12ShowsTheStyleHistoryWithRunningStock()
        ' Harness.Run plays the scenario against the program and returns the values the scenario
        ' stored in Script.Log, keyed by name.
        Dim log = Harness.Run(AddressOf HistoryScenario)
        ' Rows are joined with ";" and each ends with the running stock, which adds the first two
        ' quantity columns and subtracts the last two: 6+5=11, 11-2=9, 9+2=11, 11-4=7, 7-(-1)=8,
        ' 8-1=7, 7-2=5, 5+(-1)=4.
        Assert.Equal(String.Join(";",
            "20260201 前残   0 0 0 0 6",
            "20260203 仕入 本店 仕入先Ａ 5 0 0 0 11",
            "20260205 移動出 本店 支店 0 -2 0 0 9",
            "20260206 移動入 支店 本店 0 2 0 0 11",
            "20260210 売上 本店  0 0 4 0 7",
            "20260212 返品 本店  0 0 -1 0 8",
            "20260215 棚卸差分 支店  0 0 0 1 7",
            "20260220 棚卸差分 本店  0 0 0 2 5",
            "20260225 返品 本店 仕入先Ａ -1 0 0 0 4"), log("rows"))
        ' The count of 9 is the opening row plus the eight movements above.
        Assert.Equal("10 ブランドＡ|A-100 |2026/02/01 2026/02/28|9", log("screen"))
    End Sub

    Private Shared Sub HistoryScenario()
        Dim s As New Script
        ' Steps are queued in order, and each acts once its condition holds; nothing runs until
        ' s.Run is called.
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Inquiry("10", "A-100", "2026/02/01", "2026/02/28"))
        s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示),
               Sub()
                   Script.Log("rows") = Script.Rows()
                   Dim t = Function(n As String) Script.Ctl(gFrm履歴表示, n).Text
                   Script.Log("screen") = t("lblMaker") & " " & t("lblMakerNm") & "|" & t("lblHinban") & " " & t("lblHinbanNm") & "|" &
                       t("lblDateF") & " " & t("lblDateT") & "|" & Script.Grid().Count
                   ' F1 leaves the history screen for the range dialog, and the next step closes
                   ' that dialog with F1 so the run can finish.
                   Script.Key(gFrm履歴表示, Keys.F1)
               End Sub)
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Key(gFrmプリント範囲, Keys.F1))
        s.Run()
    End Sub

    <Fact>
    Public Sub F12ChecksInputErrorBrandAndStyleBeforeAnyQuery()
        Dim log = Harness.Run(AddressOf CheckScenario)
        ' Store code 100000 is outside the accepted range, so entering it sets the error flag at
        ' once and shows the range message.
        Assert.Equal("True 店舗を設定してください。　０－９９９９９", log("err"))
        Assert.Equal("入力エラーがあります。|メーカーを入力してください。|品番を入力してください。|0", log("msgs"))
    End Sub

    Private Shared Sub CheckScenario()
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp,
               Sub()
                   ' Counts how often either result screen is shown; the assertion expects 0, so
                   ' none of the failed checks may let a query through.
                   Dim queries As Integer = 0
                   AddHandler gFrm集計明細.Shown, Sub() queries += 1
                   AddHandler gFrmモニター明細.Shown, Sub() queries += 1
                   Dim msgs As New List(Of String)
                   With gFrmプリント範囲
                       Script.Enter(.txt店舗From, "100000")
                       Script.Log("err") = .mblnERR_On & " " & .CntFP.mcntFPstrMsg
                       ' While the store error is still pending, the inquiry stops at the general
                       ' input-error message and does not check brand or style.
                       Script.Inquiry("10", "A-100", "2026/02/01", "2026/02/28")
                       msgs.Add(.CntFP.mcntFPstrMsg)
                       Script.Enter(.txt店舗From, "0")
                       ' Once the store is reset, brand "0" and then a blank style each stop the
                       ' inquiry with their own message.
                       Script.Inquiry("0", "A-100", "2026/02/01", "2026/02/28")
                       msgs.Add(.CntFP.mcntFPstrMsg)
                       Script.Inquiry("10", " ", "2026/02/01", "2026/02/28")
                       msgs.Add(.CntFP.mcntFPstrMsg)
                   End With
                   Script.Log("msgs") = String.Join("|", msgs) & "|" & queries
                   Script.Key(gFrmプリント範囲, Keys.F1)
               End Sub)
        s.Run()
    End Sub

    <Fact>
    Public Sub NoMovementShowsTheOpeningRowAloneAndCancelGivesMessage3()
        ' With all movements and stocktakes removed, the result is the opening row alone, and its
        ' stock is 0 as well.
        Harness.Exec("DELETE FROM t_ido; DELETE FROM t_tana")
        Dim log = Harness.Run(AddressOf NoRowsScenario)
        Assert.Equal("20260201 前残   0 0 0 0 0", log("none"))
        Assert.Equal("処理を中止しました。|False", log("cancel"))
    End Sub

    Private Shared Sub NoRowsScenario()
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Inquiry("10", "A-100", "2026/02/01", "2026/02/28"))
        s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示),
               Sub()
                   Script.Log("none") = Script.Rows()
                   Script.Key(gFrm履歴表示, Keys.F1)
               End Sub)
        s.Wait(AddressOf Script.DialogUp,
               Sub()
                   ' Closing the result screen as soon as it appears makes the F12 inquiry end as
                   ' cancelled, which gives the message and leaves the history screen hidden.
                   AddHandler gFrm集計明細.Shown, Sub() gFrm集計明細.Close()
                   Script.Key(gFrmプリント範囲, Keys.F12)
               End Sub)
        s.Wait(Function() Script.MsgText() IsNot Nothing,
               Sub()
                   Script.Log("cancel") = Script.MsgText() & "|" & gFrm履歴表示.Visible
                   ' Closing the message box returns to the range dialog for the last step.
                   Script.Top().Close()
               End Sub)
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Key(gFrmプリント範囲, Keys.F1))
        s.Run()
    End Sub

    <Fact>
    Public Sub SecondInquiryAfterF1ShowsTheNewRowsAndAnEmptyMessageLine()
        Dim log = Harness.Run(AddressOf SecondScenario)
        ' A start of 2026/02/10 moves the opening row to that day with 11, the stock left after
        ' the 02/06 transfer in. That leaves 6 rows, the opening row plus the five movements from
        ' 02/10 on, ending at 4, and the message label is empty.
        Assert.Equal("20260210 前残 11|20260225 返品 4|6|", log("second"))
    End Sub

    Private Shared Sub SecondScenario()
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Inquiry("10", "A-100", "2026/02/01", "2026/02/28"))
        ' F6 prints once here, so the second display shows whether the message line has been
        ' cleared.
        s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示), Sub() Script.Key(gFrm履歴表示, Keys.F6))
        s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示), Sub() Script.Key(gFrm履歴表示, Keys.F1))
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Inquiry("10", "A-100", "2026/02/10", "2026/02/28"))
        s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示),
               Sub()
                   Dim grid = Script.Grid()
                   ' Cells 0, 1 and 12 are the date, the kind and the running stock.
                   Dim cell = Function(r As DataGridViewRow) r.Cells(0).Value & " " & r.Cells(1).Value & " " & r.Cells(12).Value
                   Script.Log("second") = cell(grid.First) & "|" & cell(grid.Last) & "|" & grid.Count & "|" &
                       Script.Panel(gFrm履歴表示).Controls.OfType(Of Label).First().Text
                   Script.Key(gFrm履歴表示, Keys.F1)
               End Sub)
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Key(gFrmプリント範囲, Keys.F1))
        s.Run()
    End Sub
End Class
