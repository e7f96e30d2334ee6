
''' <summary>Shift+F5 設定 and the free selection of stores.</summary>
Public Class SettingsTests
    ''' <summary>
    ''' Only the first test deletes the screen definition file, and the picker test rewrites it
    ''' through Harness.Definition before its run.
    ''' </summary>
    Public Sub New()
        Harness.LoadDb()
        Harness.WriteIni()
    End Sub

    <Fact>
    Public Sub ShiftF5OpensSettingsAndF1ReturnsToTheDialog()
        If IO.File.Exists(Harness.DefFile) Then IO.File.Delete(Harness.DefFile)
        Dim log = Harness.Run(AddressOf SettingsScenario)
        Assert.Equal("処理対象商品設定 戻る", log("settings"))
        Assert.Equal("True True", log("back"))
    End Sub

    Private Shared Sub SettingsScenario()
        Dim s As New Script
        ' Shift+F5 is sent as a single key value by OR-ing the Shift flag into F5.
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Key(gFrmプリント範囲, Keys.F5 Or Keys.Shift))
        s.Wait(AddressOf Script.IsTop(Of FrmSK5031_設定),
               Sub()
                   Dim f As Form = Script.Top()
                   ' Records the settings screen's header name 0 and the label of its function
                   ' button 1.
                   Script.Log("settings") = CType(Script.Ctl(f, "CntHP"), cntHaedPanel86.cntHeadPanel86).mcntHP_NAME(0) & " " & Script.Panel(f).mcntFPstrB_NAME(1)
                   Script.Key(f, Keys.F1)
               End Sub)
        s.Wait(AddressOf Script.DialogUp,
               Sub()
                   ' After F1 the dialog must be visible again, with function 12 still enabled.
                   Script.Log("back") = gFrmプリント範囲.CntFP.mcntFPintF_FUNC(12) & " " & gFrmプリント範囲.Visible
                   Script.Key(gFrmプリント範囲, Keys.F1)
               End Sub)
        s.Run()
    End Sub

    <Fact>
    Public Sub StorePickedInThePickerRestrictsOpeningAndStocktake()
        ' Rewrites the value that follows 店舗コード* in the screen definition, changing 0001 to 0010
        ' before the run.
        Harness.Definition(Function(d) Regex.Replace(d, "(店舗コード\*:[^,]*,)0001", "${1}0010"))
        Dim log = Harness.Run(AddressOf PickerScenario)
        ' With a store picked, the opening stock is 0 and the 本店 stocktake row drops out, while
        ' the movements stay: 0+5=5, 5-2=3, 3+2=5, 5-4=1, 1+1=2, 2-1=1, 1-1=0.
        Assert.Equal(String.Join(";",
            "20260201 前残   0 0 0 0 0",
            "20260203 仕入 本店 仕入先Ａ 5 0 0 0 5",
            "20260205 移動出 本店 支店 0 -2 0 0 3",
            "20260206 移動入 支店 本店 0 2 0 0 5",
            "20260210 売上 本店  0 0 4 0 1",
            "20260212 返品 本店  0 0 -1 0 2",
            "20260215 棚卸差分 支店  0 0 0 1 1",
            "20260225 返品 本店 仕入先Ａ -1 0 0 0 0"), log("rows"))
    End Sub

    Private Shared Sub PickerScenario()
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp, Sub() gFrmプリント範囲.Controls.OfType(Of Button).First(Function(b) b.Text = "自由選択").PerformClick())
        s.Wait(AddressOf Script.IsTop(Of Frm店舗選択.Frm店舗選択),
               Sub()
                   Dim f As Form = Script.Top()
                   ' Ticks the second entry of the store list, and F12 confirms the choice.
                   f.Controls.OfType(Of CheckedListBox).First().SetItemChecked(1, True)
                   Script.Key(f, Keys.F12)
               End Sub)
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Inquiry("10", "A-100", "2026/02/01", "2026/02/28"))
        s.Wait(AddressOf Script.IsTop(Of FrmSK5031_履歴表示),
               Sub()
                   Script.Log("rows") = Script.Rows()
                   Script.Key(gFrm履歴表示, Keys.F1)
               End Sub)
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Key(gFrmプリント範囲, Keys.F1))
        s.Run()
    End Sub
End Class
