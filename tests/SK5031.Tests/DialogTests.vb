
''' <summary>The range dialog: layout, product lookup, 中止, 担当者 and 終了.</summary>
Public Class DialogTests
    ''' <summary>
    ''' Runs before each test, so every scenario starts from a freshly loaded test database and a
    ''' settings file that points at it; Harness.Run then starts the program in a new AppDomain that
    ''' reads both.
    ''' </summary>
    Public Sub New()
        Harness.LoadDb()
        Harness.WriteIni()
    End Sub

    <Fact>
    Public Sub DefinitionWithColourAndSizeShownLaysThemOut()
        ' The regex changes the 0000 after each カラー* or サイズ* entry to 0001, and the Dummy row's
        ' flag changes from 0 to 1. For example, "カラー*:x,0000" becomes "カラー*:x,0001".
        Harness.Definition(Function(d) Regex.Replace(d, "((カラー|サイズ)\*:[^,]*,)0000", "${1}0001").Replace("Dummy,0,集計単位", "Dummy,1,集計単位"))
        Dim log = Harness.Run(AddressOf LayoutScenario)
        ' Each part reads From visible, From left,top and To visible; 得意先 stays hidden.
        Assert.Equal("True 220,425 True|True 220,475 True|False", log("layout"))
        Assert.Equal("集計単位 220,480: アイテム別 True, ブランド別 False", log("radio"))
    End Sub

    Private Shared Sub LayoutScenario()
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp,
               Sub()
                   With gFrmプリント範囲
                       ' Formats a From box's visibility and position, followed by its To box's
                       ' visibility.
                       Dim box = Function(t As TextBox, toBox As TextBox) t.Visible & " " & t.Left & "," & t.Top & " " & toBox.Visible
                       Script.Log("layout") = box(.txtカラーFrom, .txtカラーTo) & "|" & box(.txtサイズFrom, .txtサイズTo) & "|" & .txt得意先From.Visible
                       ' Single() makes the step fail, and so the test, unless the dialog holds
                       ' exactly one GroupBox.
                       Dim gb = .Controls.OfType(Of GroupBox).Single()
                       Script.Log("radio") = gb.Text & " " & gb.Left & "," & gb.Top & ": " &
                           String.Join(", ", gb.Controls.OfType(Of RadioButton).Select(Function(r) r.Text & " " & r.Checked))
                   End With
                   ' F1 ends the program, as in Harness.StartAndEnd, so that Main returns and
                   ' Script.Run can hand back the log.
                   Script.Key(gFrmプリント範囲, Keys.F1)
               End Sub)
        s.Run()
    End Sub

    <Fact>
    Public Sub ProductCodeFillsBrandStyleColourAndSizeOrSaysUnknown()
        Dim log = Harness.Run(AddressOf ProductScenario)
        Assert.Equal("10 ブランドＡ|A-100 シャツＡ|2 2 黒|2 2 Ｍ|シャツＡ黒Ｍ", log("known"))
        Assert.Equal("商品未登録", log("unknown"))
    End Sub

    Private Shared Sub ProductScenario()
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp,
               Sub()
                   With gFrmプリント範囲
                       ' Leaving the box after a known product code fills brand, style, colour and
                       ' size. Colour and size get the same value in both From and To (2 2).
                       Script.Enter(.txt商品From, "100000000028")
                       Script.Log("known") = .txtメーカーFrom.Text & " " & .lblメーカーNmFrom.Text & "|" & .txt品番From.Text & " " & .lbl品番NmFrom.Text & "|" &
                           .txtカラーFrom.Text & " " & .txtカラーTo.Text & " " & .lblカラーNmFrom.Text & "|" & .txtサイズFrom.Text & " " & .txtサイズTo.Text & " " &
                           .lblサイズNmFrom.Text & "|" & .lbl商品NmFrom.Text
                       ' An unknown code leaves 商品未登録 in the product name label.
                       Script.Enter(.txt商品From, "999")
                       Script.Log("unknown") = .lbl商品NmFrom.Text
                   End With
                   Script.Key(gFrmプリント範囲, Keys.F1)
               End Sub)
        s.Run()
    End Sub

    <Fact>
    Public Sub CancelPutsTheEntryBackToItsInitialValues()
        Dim log = Harness.Run(AddressOf CancelScenario)
        ' Expects the store range back at 0 and 99999, the name, brand and style empty, the start
        ' date today, and the error flag off.
        Assert.Equal("0|99999||0||" & Format(Now, "yyyy/MM/dd") & "|False", log("after"))
    End Sub

    Private Shared Sub CancelScenario()
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp,
               Sub()
                   With gFrmプリント範囲
                       Script.Enter(.txt店舗From, "1")
                       Script.Enter(.txt店舗To, "100000")
                       Script.Enter(.txt商品From, "100000000028")
                       Script.Enter(.txt日付From, "2026/02/01")
                       ' F3 (中止) must undo everything entered above.
                       Script.Key(gFrmプリント範囲, Keys.F3)
                       Script.Log("after") = String.Join("|", .txt店舗From.Text, .txt店舗To.Text, .lbl店舗NmFrom.Text, .txtメーカーFrom.Text, .txt品番From.Text, .txt日付From.Text, .mblnERR_On)
                   End With
                   Script.Key(gFrmプリント範囲, Keys.F1)
               End Sub)
        s.Run()
    End Sub

    <Fact>
    Public Sub OperatorChangedWithShiftF1IsSavedAtEnd()
        Dim log = Harness.Run(AddressOf OperatorScenario)
        Assert.Equal("00042", log("header"))
        ' Read after Run returns, so it holds what the program wrote when it ended, in the same
        ' Shift_JIS encoding.
        Dim ini As String = File.ReadAllText(Harness.IniFile, Text.Encoding.GetEncoding("Shift_JIS"))
        Assert.Contains("<Xml担当者>00042</Xml担当者>", ini)
    End Sub

    Private Shared Sub OperatorScenario()
        Dim s As New Script
        ' With Shift, F1 opens the 担当者 form instead of ending.
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Key(gFrmプリント範囲, Keys.F1 Or Keys.Shift))
        s.Wait(Function() Script.Top().Text = "担当者",
               Sub()
                   Dim f As Form = Script.Top()
                   ' Code 42 must come back zero-padded to five digits, 00042, in both the header
                   ' and the settings file.
                   f.Controls.OfType(Of TextBox).First().Text = "42"
                   f.Controls.OfType(Of Button).First().PerformClick()
               End Sub)
        s.Wait(AddressOf Script.DialogUp,
               Sub()
                   ' Slot 8 of the dialog's header control shows the operator code.
                   Script.Log("header") = gFrmプリント範囲.CntHP.mcntHP_NAME(8)
                   Script.Key(gFrmプリント範囲, Keys.F1)
               End Sub)
        s.Run()
    End Sub
End Class
