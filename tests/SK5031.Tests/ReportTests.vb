
''' <summary>The history screen's report keys: F5 preview, F6 print, F7 PDF (and its cancel).</summary>
Public Class ReportTests
    ''' <summary>
    ''' Each test starts with a fresh database and settings file, and with no screen definition
    ''' file.
    ''' </summary>
    Public Sub New()
        Harness.LoadDb()
        Harness.WriteIni()
        If File.Exists(Harness.DefFile) Then File.Delete(Harness.DefFile)
    End Sub

    ''' <summary>Shows the history of A-100 in February, then plays steps on the history screen and ends.</summary>
    Private Shared Sub OnHistory(ByVal steps As Action(Of Script))
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Inquiry("10", "A-100", "2026/02/01", "2026/02/28"))
        ' The caller's steps run between the inquiry and the closing steps; they must leave the
        ' history screen on top, because the next step waits for it.
        steps(s)
        s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示), Sub() Script.Key(gFrm履歴表示, Keys.F1))
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Key(gFrmプリント範囲, Keys.F1))
        s.Run()
    End Sub

    <Fact>
    Public Sub F5PreviewShowsTheHistoryRowsUnderTheHeader()
        Dim log = Harness.Run(AddressOf PreviewScenario)
        Dim page As String = log("page")
        Assert.Equal("1", log("pages"))
        ' The dates of the first and last movements must each be followed by a line feed and their
        ' kind, as they are laid out on the page.
        For Each t In {"品番履歴問合せ", "SK5031", "ブランド", "ブランドＡ", "A-100", "対象日付", "2026/02/01", "2026/02/28", "区分名称", "在庫",
                       "2026/02/03" & vbLf & "仕入", "2026/02/25" & vbLf & "返品", "仕入先Ａ", "棚卸差分"}
            Assert.Contains(t, page)
        Next
        ' Reading the lines from the end, this finds the last line that is exactly "4", the
        ' closing stock, and First throws if no such line exists.
        Assert.Equal("4", page.Split(vbLf).Reverse().SkipWhile(Function(l) l <> "4").First())
    End Sub

    Private Shared Sub PreviewScenario()
        OnHistory(Sub(s)
                      s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示), Sub() Script.Key(gFrm履歴表示, Keys.F5))
                      s.Wait(AddressOf Script.IsTop(Of mFrmRptPrint),
                             Sub()
                                 Dim vwr = Script.Top().Controls.OfType(Of DataDynamics.ActiveReports.Viewer.Viewer).First()
                                 Script.Log("pages") = vwr.Document.Pages.Count
                                 Script.Log("page") = vwr.Document.Pages(0).Text
                                 Script.Key(Script.Top(), Keys.F1)
                             End Sub)
                  End Sub)
    End Sub

    <Fact>
    Public Sub F6PrintsThePagesToTheSettingsPrinterWithMessages()
        ' The printer is named in the settings, and its spool folder is cleared first so that a
        ' single PNG afterwards means one printed page.
        Harness.WriteIni(Sub(ini) ini.Xmlプリンター = "テストプリンター")
        Dim spool As String = Path.Combine(Harness.Dir, "spool", "テストプリンター")
        If Directory.Exists(spool) Then Directory.Delete(spool, True)
        Dim log = Harness.Run(AddressOf PrintScenario)
        Assert.Equal("印刷中です。しばらくお待ちください。|印刷が終了しました。", log("msgs"))
        Dim png = Directory.GetFiles(spool, "*.png")
        Assert.Single(png)
        Using bmp As New Drawing.Bitmap(png(0))
            Assert.Equal(1169, bmp.Width)
        End Using
    End Sub

    Private Shared Sub PrintScenario()
        OnHistory(Sub(s)
                      s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示),
                             Sub()
                                 Dim msgs As New List(Of String)
                                 ' Message texts shown on the history panel while F6 runs are
                                 ' collected into msgs and logged after the key returns.
                                 Script.Messages(Script.Panel(gFrm履歴表示), msgs)
                                 Script.Key(gFrm履歴表示, Keys.F6)
                                 Script.Log("msgs") = String.Join("|", msgs)
                             End Sub)
                  End Sub)
    End Sub

    <Fact>
    Public Sub F7WritesThePdfOrNothingWhenCancelledOrNotPdf()
        Dim pdf As String = Path.Combine(Path.GetTempPath(), "sk5031_test.pdf")
        If File.Exists(pdf) Then File.Delete(pdf)
        Dim log = Harness.Run(AddressOf PdfScenario)
        Dim busy As String = "ＰＤＦを書き出し中です。しばらくお待ちください。|"
        ' Each of the three F7 rounds shows the in-progress message first. Cancelling and a .txt
        ' name end without writing, and only the .pdf name reports a finished export.
        Assert.Equal(busy & "ＰＤＦの書き出しを中止しました。|" & busy & "ファイルの拡張子が正しくありません。|" & busy &
                     "ＰＤＦの書き出しが終了しました。|ＰＤＦの書き出しが終了しました。", log("msgs"))
        Dim bytes = File.ReadAllBytes(pdf)
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
        ' \b keeps "/Pages" from matching, so exactly one match means a one-page PDF, and the .txt
        ' name must leave no file behind.
        Assert.Single(Text.RegularExpressions.Regex.Matches(Text.Encoding.ASCII.GetString(bytes), "/Type\s*/Page\b"))
        Assert.False(File.Exists(Path.ChangeExtension(pdf, ".txt")))
    End Sub

    ''' <summary>F7 three times: the file dialog cancelled, answered with a .txt name, then with a .pdf name.</summary>
    Private Shared Sub PdfScenario()
        Dim pdf As String = Path.Combine(Path.GetTempPath(), "sk5031_test.pdf")
        Dim msgs As New List(Of String)
        OnHistory(Sub(s)
                      s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示),
                             Sub()
                                 Script.Messages(Script.Panel(gFrm履歴表示), msgs)
                                 ' Messages from the history panel and the range dialog's panel go
                                 ' into one shared list.
                                 Script.Messages(gFrmプリント範囲.CntFP, msgs)
                             End Sub)
                      ' The three names answer the save dialog in turn: Nothing, a .txt name, then
                      ' the .pdf name.
                      For Each name In {Nothing, Path.ChangeExtension(pdf, ".txt"), pdf}
                          Dim n As Integer = msgs.Count
                          s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示), Sub() Script.Key(gFrm履歴表示, Keys.F7))
                          s.Wait(AddressOf Script.IsFileDialog, Sub() Script.SaveAs(name))
                      Next
                      ' Logging waits until the seven messages the assertion expects have arrived.
                      s.Wait(Function() Script.IsTop(Of FrmSK5031_履歴表示)() AndAlso msgs.Count >= 7, Sub() Script.Log("msgs") = String.Join("|", msgs))
                  End Sub)
    End Sub
End Class
