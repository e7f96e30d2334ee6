
''' <summary>The start (settings, DB, caches, screen definition, range dialog) and its error path.</summary>
Public Class StartTests
    ''' <summary>
    ''' Each test starts with a fresh database and settings file.
    ''' </summary>
    Public Sub New()
        Harness.LoadDb()
        Harness.WriteIni()
    End Sub

    <Fact>
    Public Sub StartReadsSettingsFillsCachesWritesDefinitionAndShowsDialog()
        ' The definition file is deleted so that the final assertion shows the start wrote it.
        If File.Exists(Harness.DefFile) Then File.Delete(Harness.DefFile)
        Dim log = Harness.Run(AddressOf StartScenario)
        Assert.Equal("SK5031品番履歴問合せ", log("title"))
        Assert.Equal("本店,支店|仕入先Ａ|白,黒|Ｓ,Ｍ", log("caches"))
        Assert.Equal("テスト本部|00007|3", log("header"))
        Assert.True(File.Exists(Harness.DefFile))
    End Sub

    Private Shared Sub StartScenario()
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp,
               Sub()
                   ' Each cache table is reduced to its NM column joined with commas.
                   Dim nm = Function(dt As DataTable) String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) r("NM")))
                   Script.Log("title") = gFrmプリント範囲.Text
                   Script.Log("caches") = nm(gdtbTenpo) & "|" & nm(gdtbSiire) & "|" & nm(gdtbColor) & "|" & nm(gdtbSize)
                   With gFrmプリント範囲.CntHP
                       Script.Log("header") = .mcntHP_NAME(1) & "|" & .mcntHP_NAME(8) & "|" & .mcntHP_NAME(6)
                   End With
                   Script.Key(gFrmプリント範囲, Keys.F1)
               End Sub)
        s.Run()
    End Sub

    <Fact>
    Public Sub StartEndsWithMessageWhenSettingsOrDatabaseFail()
        ' An unreadable settings file must stop the start with its message and leave the range
        ' dialog hidden.
        File.WriteAllText(Harness.IniFile, "<broken")
        Assert.Equal("プログラム開始できませんでした。強制終了いたします。|False", Harness.Run(AddressOf EndScenario)("msg"))
        ' A database that cannot be reached within the two-second timeout gives the connection
        ' message instead.
        Harness.WriteIni(Sub(ini) ini.Xmlオラクル = "Host=localhost;Port=1;Username=postgres;Database=none;Timeout=2")
        Assert.Equal("データベースに接続できませんでした。強制終了いたします。|False", Harness.Run(AddressOf EndScenario)("msg"))
    End Sub

    Private Shared Sub EndScenario()
        Dim s As New Script
        s.Wait(Function() Script.MsgText() IsNot Nothing,
               Sub()
                   Script.Log("msg") = Script.MsgText() & "|" & gFrmプリント範囲.Visible
                   ' Throwing StopApp ends the run once the message has been recorded.
                   Throw New StopApp
               End Sub)
        s.Run()
    End Sub
End Class
