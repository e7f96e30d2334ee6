' Feeds an ActiveReports report from the shared table gdtbMain and prints the search conditions
' chosen on the print-range form in the report header. DataInitialize runs first: it builds the
' condition labels, radio-button labels and column headings, registers the unbound fields, and
' sets up the progress bar. ActiveReports then calls FetchData once per record. Each call copies
' row mintI of gdtbMain into the fields and advances mintI until it passes the row count captured
' when the report object was built. Detail_Format and GrpHead_Format share mintDetailCnt to shade
' alternate detail rows within each group, and FetchData moves the progress bar on gFrm履歴表示
' forward as rows are read.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class RptSK5031_Out

    ''' <summary>
    ''' Index of the next gdtbMain row FetchData will read. It starts at 0 and is advanced only
    ''' after a row's fields are filled, so after the last fetch it equals the row count.
    ''' </summary>
    Dim mintI As Integer = 0
    ''' <summary>
    ''' Row counter used for shading within a group. The initial 1 is replaced by 0 in
    ''' DataInitialize, and each group header resets it to 0.
    ''' </summary>
    Dim mintDetailCnt As Integer = 1
    Dim mintGyo As Integer
    Dim mintDataMax As Integer
    ''' <summary>
    ''' Read once when the report object is constructed, so gdtbMain must already hold every row
    ''' before the report is created. Rows added later are never fetched, and a count of 0 makes the
    ''' first FetchData call end the data at once.
    ''' </summary>
    Dim mintDitailMax As Integer = gdtbMain.Rows.Count
    Dim mintMaxPage As Integer
    Dim mintPage As Integer
    Dim mbln1LinePrint As Boolean
    Dim mintSeq As Integer
    Dim mintTenpo As Integer
    Dim mintInitFlag As Integer

    Dim mdecSsir_Ukei_Sub As Decimal
    Dim mdecSsir_Dkei_Sub As Decimal
    Dim mdecSsir_Ukei_Tenpo As Decimal
    Dim mdecSsir_Dkei_Tenpo As Decimal

    ''' <summary>
    ''' FetchData declares its own local Row_M, so the rows it reads are held there and not in this
    ''' field.
    ''' </summary>
    Dim Row_M As DataRow


    ''' <summary>
    ''' Runs once before any FetchData call. The header labels are filled first. Then every field
    ''' name that FetchData and the header assign is added to Fields, so those names exist before
    ''' values are given to them.
    ''' </summary>
    Private Sub RptSK5031_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        ' Fills the condition, radio and column-heading labels from the print-range and history
        ' forms before any page is laid out.
        Call sub検索条件設定処理()

        '書式項目設定
        Fields.Add("PGMID")
        Fields.Add("VER")
        Fields.Add("SEQ")                   '連番
        Fields.Add("DateTime")              '印字日時
        Fields.Add("TITLE")                 '見出し
        '-----------------------------------
        Fields.Add("DATE")
        ' Detail fields, one per column FetchData copies out of gdtbMain. Each receives a
        ' preformatted string rather than the raw column value.
        Fields.Add("KUBNNM")
        Fields.Add("DENP")
        Fields.Add("TENPOCD")
        Fields.Add("TENPO")
        Fields.Add("JAN")
        Fields.Add("COLOCD")
        Fields.Add("COLO")
        Fields.Add("SIZECD")
        Fields.Add("SIZE")
        Fields.Add("S_KOSU")
        Fields.Add("I_KOSU")
        Fields.Add("U_KOSU")
        Fields.Add("R_KOSU")
        Fields.Add("Z_KOSU")
        Fields.Add("SUB")


        'フィールドの初期化

        mintDetailCnt = 0
        ' mintPage, mintGyo and mbln1LinePrint are reset here, and mintDetailCnt starts at 0 so
        ' the first detail row before any group header is also shaded.
        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True

        ' Values that stay the same for the whole run are set once here, while TITLE is rewritten
        ' on every FetchData call.
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' The sequence number prints without grouping or padding; for example 42 gives "42", and
        ' the final 0 in the pattern makes zero print as "0" instead of blank.
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' The custom pattern wraps the date and time parts of Now in literal label text. The stamp
        ' therefore records when data initialisation ran and is not refreshed per page.
        Fields("DateTime").Value = Format(Now(), "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        'プログレスバー表示
        gFrm履歴表示.CntFP.mcntFPintPbar(0) = mintDitailMax
        ' Element 0 of mcntFPintPbar receives the total row count and element 1 the current
        ' position, starting at 0. FetchData later moves element 1 to mintI so the bar fills as
        ' rows are read.
        gFrm履歴表示.CntFP.mcntFPintPbar(1) = 0
        gFrm履歴表示.CntFP.cntsubFP_Disp(6)
        gFrm履歴表示.CntFP.Refresh()

    End Sub

    ''' <summary>
    ''' Called by ActiveReports for each record until EOF is set to True. Each call turns row mintI
    ''' of gdtbMain into display strings. The numeric columns read here must not hold DBNull,
    ''' because CType of DBNull to Integer or Long throws and stops the run.
    ''' </summary>
    Private Sub RptSK5031_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData


        ' With 3 rows, mintDitailMax - 1 is 2. Calls with mintI 0, 1 and 2 fetch rows, and the
        ' fourth call, with mintI 3, ends the data.
        If mintI > mintDitailMax - 1 Then
            eArgs.EOF = True
            Exit Sub
        End If

        ' Read at the current mintI, before the increment below, so row 0 is the first one printed
        ' and the last call reads row count minus 1.
        Dim Row_M As DataRow = gdtbMain.Rows(mintI)

        '書式項目設定
        Fields("TITLE").Value = gHeaderTitle
        ' A date stored as a number is split by the mask; for example 12345678 becomes
        ' "1234/56/78". A value with fewer than eight digits is zero-padded on the left before the
        ' slashes are placed.
        Fields("DATE").Value = Format(CType(Row_M("DATE"), Integer), "0000/00/00")
        Fields("KUBNNM").Value = CType(Row_M("KUBNNm"), String)
        ' The "#" pattern prints the number without grouping and prints nothing for 0, so a zero
        ' code appears as a blank cell.
        Fields("DENP").Value = Format(CType(Row_M("DENP"), Integer), "#")
        Fields("TENPOCD").Value = Format(CType(Row_M("TENPOCD"), Integer), "#")
        Fields("TENPO").Value = CType(Row_M("TENPO"), String)
        ' JAN is converted to Long because a 13-digit code is larger than Integer can hold.
        Fields("JAN").Value = Format(CType(Row_M("JAN"), Long), "#")
        Fields("COLOCD").Value = Format(CType(Row_M("COLOCD"), Integer), "#")
        Fields("COLO").Value = CType(Row_M("COLO"), String)
        Fields("SIZECD").Value = Format(CType(Row_M("SIZECD"), Integer), "#")
        Fields("SIZE").Value = CType(Row_M("SIZE"), String)
        ' Quantities use "#,###", so 1234 shows as "1,234" and 0 shows blank. Z_KOSU below uses
        ' "#,##0", so its zero still prints as "0".
        Fields("S_KOSU").Value = Format(CType(Row_M("S_KOSU"), Integer), "#,###")
        Fields("I_KOSU").Value = Format(CType(Row_M("I_KOSU"), Integer), "#,###")
        Fields("U_KOSU").Value = Format(CType(Row_M("U_KOSU"), Integer), "#,###")
        Fields("R_KOSU").Value = Format(CType(Row_M("R_KOSU"), Integer), "#,###")
        Fields("Z_KOSU").Value = Format(CType(Row_M("Z_KOSU"), Integer), "#,##0")
        Fields("SUB").Value = CType(Row_M("SUB"), String)

        '----Ver.0.0.1 2930-------------------------------------------------------------------------------------------
        '%%%%field get後に加算するよう変更
        mintI += 1
        '----Ver.0.0.1 2930-------------------------------------------------------------------------------------------


        'プログレスバー表示
        gFrm履歴表示.CntFP.mcntFPintPbar(1) = mintI
        ' The position set just above now equals the number of rows fetched so far, so on the last
        ' row the bar reaches mintDitailMax.
        gFrm履歴表示.CntFP.cntsubFP_Disp(6)
        gFrm履歴表示.CntFP.Refresh()

        ' Tells ActiveReports a record was supplied, so it formats a detail section and calls
        ' FetchData again.
        eArgs.EOF = False

    End Sub


    ''' <summary>
    ''' Runs for each detail section before it is rendered. The bookmark text joins date, category
    ''' and store with backslashes, which ActiveReports treats as levels in its bookmark tree. The
    ''' values are the text the detail labels hold at the moment the section is formatted.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        Me.Detail.AddBookmark("日付:" & lblDate_a.Text & "\区分:" & lblKubnNm.Text & "\店舗:" & lblTenpo.Text)

        ' Even counts are shaded. Because GrpHead_Format resets mintDetailCnt to 0, the first row
        ' under each group header is always shaded and the rest alternate.
        If mintDetailCnt Mod 2 = 0 Then
            Detail.BackColor = Color.Gainsboro
        Else
            Detail.BackColor = Color.Empty
        End If
        ' Incremented after the colour test, so rows 1, 2 and 3 of a group see counts 0, 1 and 2
        ' and come out shaded, plain, shaded.
        mintDetailCnt += 1
    End Sub

    ''' <summary>
    ''' Runs as each group header is formatted, restarting the shading pattern for the detail rows
    ''' beneath it.
    ''' </summary>
    Private Sub GrpHead_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpHead.Format
        mintDetailCnt = 0
    End Sub


    ''' <summary>
    ''' Builds the report header from the current state of the forms. Search conditions are gathered
    ''' into a DataTable, reordered by POSY and written to the numbered condition labels. Then the
    ''' three radio labels, the maker and item-number labels copied from gFrm履歴表示, and the sixteen
    ''' column headings are filled.
    ''' </summary>
    Private Sub sub検索条件設定処理()

        Dim dtbTitle As New DataTable
        Dim intP As Integer
        Dim strSortColum As String = " POSY "
        Call subdtbTilet_New_Set(dtbTitle)
        ' intP is passed ByRef and raised once per row added. After collection it holds the last
        ' row index (count minus 1), or stays -1 when no condition applies.
        intP = -1

        Call Sub検索条件格納(dtbTitle, intP)
        ' Sorting is done through the default view and then copied row by row into an empty clone
        ' of the schema. Sub検索条件設定 reads rows by position, so they must be in POSY order rather
        ' than the order they were added.
        Dim dv As DataView = dtbTitle.DefaultView
        Dim MutDataTable As DataTable
        MutDataTable = dtbTitle.Clone
        ' Ascending sort on POSY; for example, rows added with POSY 3, 1 and 2 are imported in the
        ' order 1, 2, 3.
        dv.Sort = strSortColum
        Dim dr As DataRowView
        For Each dr In dv
            MutDataTable.ImportRow(dr.Row)
        Next
        dtbTitle.Clear()
        ' The sorted copy replaces the original and has the same number of rows, so intP is still
        ' the correct last index for it.
        dtbTitle = MutDataTable
        Call Sub検索条件設定(dtbTitle, intP)
        dtbTitle = Nothing

        '----ラジオボタンへの値の設定
        Dim r2 As Integer = 2
        ' Radio group 2 fills lbl11, group 1 fills lbl12, and group 3 fills lbl13. A label is
        ' shown only when its group's mintFlag is 1. Its text is the group name, two spaces, and
        ' the caption for the selected type 1 to 8. A type outside 1 to 8 leaves the label visible
        ' with its designed text.
        If gudtラジオボックス項目Data(r2).mintFlag = 1 Then
            lbl11.Visible = True
            Select Case gintRbn2_Type
                Case 1
                    lbl11.Text = gudtラジオボックス項目Data(r2).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r2).mstrchkNm1
                Case 2
                    lbl11.Text = gudtラジオボックス項目Data(r2).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r2).mstrchkNm2
                Case 3
                    lbl11.Text = gudtラジオボックス項目Data(r2).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r2).mstrchkNm3
                Case 4
                    lbl11.Text = gudtラジオボックス項目Data(r2).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r2).mstrchkNm4
                Case 5
                    lbl11.Text = gudtラジオボックス項目Data(r2).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r2).mstrchkNm5
                Case 6
                    lbl11.Text = gudtラジオボックス項目Data(r2).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r2).mstrchkNm6
                Case 7
                    lbl11.Text = gudtラジオボックス項目Data(r2).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r2).mstrchkNm7
                Case 8
                    lbl11.Text = gudtラジオボックス項目Data(r2).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r2).mstrchkNm8
            End Select
        End If
        Dim r1 As Integer = 1
        If gudtラジオボックス項目Data(r1).mintFlag = 1 Then
        lbl12.Visible = True
            Select Case gintRbn1_Type
                Case 1
                    lbl12.Text = gudtラジオボックス項目Data(r1).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r1).mstrchkNm1
                Case 2
                    lbl12.Text = gudtラジオボックス項目Data(r1).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r1).mstrchkNm2
                Case 3
                    lbl12.Text = gudtラジオボックス項目Data(r1).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r1).mstrchkNm3
                Case 4
                    lbl12.Text = gudtラジオボックス項目Data(r1).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r1).mstrchkNm4
                Case 5
                    lbl12.Text = gudtラジオボックス項目Data(r1).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r1).mstrchkNm5
                Case 6
                    lbl12.Text = gudtラジオボックス項目Data(r1).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r1).mstrchkNm6
                Case 7
                    lbl12.Text = gudtラジオボックス項目Data(r1).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r1).mstrchkNm7
                Case 8
                    lbl12.Text = gudtラジオボックス項目Data(r1).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r1).mstrchkNm8
            End Select
        End If
        Dim r3 As Integer = 3
        If gudtラジオボックス項目Data(r3).mintFlag = 1 Then
        lbl13.Visible = True
            Select Case gintRbn3_Type
                Case 1
                    lbl13.Text = gudtラジオボックス項目Data(r3).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r3).mstrchkNm1
                Case 2
                    lbl13.Text = gudtラジオボックス項目Data(r3).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r3).mstrchkNm2
                Case 3
                    lbl13.Text = gudtラジオボックス項目Data(r3).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r3).mstrchkNm3
                Case 4
                    lbl13.Text = gudtラジオボックス項目Data(r3).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r3).mstrchkNm4
                Case 5
                    lbl13.Text = gudtラジオボックス項目Data(r3).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r3).mstrchkNm5
                Case 6
                    lbl13.Text = gudtラジオボックス項目Data(r3).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r3).mstrchkNm6
                Case 7
                    lbl13.Text = gudtラジオボックス項目Data(r3).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r3).mstrchkNm7
                Case 8
                    lbl13.Text = gudtラジオボックス項目Data(r3).mstrGbxNm + Space(2) + gudtラジオボックス項目Data(r3).mstrchkNm8
            End Select
        End If

        ' The maker and item-number labels copy whatever text the history form currently shows, so
        ' they must be set there before the report is run.
        lblHMaker.Text = gFrm履歴表示.lblHMaker.Text
        lblMaker.Text = gFrm履歴表示.lblMaker.Text
        lblMakerNM.Text = gFrm履歴表示.lblMakerNm.Text
        lblHHinban.Text = gFrm履歴表示.lblHHinban.Text
        lblHinban.Text = gFrm履歴表示.lblHinban.Text
        lblHINBANNM.Text = gFrm履歴表示.lblHinbanNm.Text
        '----ヘッダー表示
        Dim H As Integer = 1
        ' Column headings come from entry 1 of gudt帳票ヘッダー項目Data, with names 1 to 16 placed on
        ' lblH1 to lblH16 in order.
        lblH1.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm1
        lblH2.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm2
        lblH3.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm3
        lblH4.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm4
        lblH5.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm5
        lblH6.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm6
        lblH7.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm7
        lblH8.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm8
        lblH9.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm9
        lblH10.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm10
        lblH11.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm11
        lblH12.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm12
        lblH13.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm13
        lblH14.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm14
        lblH15.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm15
        lblH16.Text = gudt帳票ヘッダー項目Data(H).mstrHeaderNm16

    End Sub

    ''' <summary>
    ''' Defines the columns of the condition table. The defaults matter: a row whose TO and TOFLAG
    ''' are not written keeps "" and 0, and a TOFLAG of 0 keeps the To labels hidden in Sub検索条件設定.
    ''' The column is declared as "To" but rows are written as "TO"; DataColumnCollection falls back
    ''' to a case-insensitive name match, so both refer to the same column.
    ''' </summary>
    Private Sub subdtbTilet_New_Set(ByRef dtbtitle As DataTable)
        dtbtitle.Clear()

        dtbtitle.Columns.Add("NAME", GetType(String))           '項目名
        dtbtitle.Columns.Add("POSY", GetType(Integer))           'POSY
        dtbtitle.Columns.Add("FROM", GetType(String))
        dtbtitle.Columns.Add("To", GetType(String))           'To
        dtbtitle.Columns.Add("TOFLAG", GetType(Integer))

        dtbtitle.Columns("NAME").DefaultValue = ""
        dtbtitle.Columns("POSY").DefaultValue = 0
        dtbtitle.Columns("FROM").DefaultValue = ""
        dtbtitle.Columns("To").DefaultValue = ""
        dtbtitle.Columns("TOFLAG").DefaultValue = 0
    End Sub

    ''' <summary>
    ''' Walks the 23 entries of gFrmプリント範囲.gudt項目Data in fixed order and appends one row per active
    ''' condition, taking the From and To text boxes that belong to each entry. Most entries are
    ''' active when mintFlag is 1. Entries 1, 6, 7, 8 and 19 also add a "自由選択" row with a blank TO
    ''' when mintFlag is 10 or 11. intJ goes up by one for each row added.
    ''' </summary>
    Private Sub Sub検索条件格納(ByRef dtbTitle As DataTable, ByRef intJ As Integer)

        Dim row As DataRow
        Dim i As Integer = 1
        ' Post-test loop: the body runs for i = 1 through 23, with i raised at the end of each
        ' pass. The Select maps each i to its own pair of text boxes.
        Do
            With gFrmプリント範囲
                Select Case i
                    Case 1
                        ' The store entry is also included whenever gintIni処理店舗 is anything other
                        ' than 99999, whatever its flag. In that case only FROM is written, so TO
                        ' stays "" and TOFLAG stays 0, and only the start store prints. With
                        ' 99999, the full range and the entry's TOFLAG are written.
                        If .gudt項目Data(i).mintFlag = 1 Or gintIni処理店舗 <> 99999 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt店舗From.Text
                            If gintIni処理店舗 = 99999 Then
                                row("TO") = gFrmプリント範囲.txt店舗To.Text
                                row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If
                            dtbTitle.Rows.Add(row)
                        End If
                        ' This test does not exclude the one above. With gintIni処理店舗 other than
                        ' 99999 and mintFlag 10, both a store row and a "自由選択" row are added,
                        ' raising intJ by 2.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)
                        End If

                    Case 2
                        ' The year-month entry depends on whether its label is visible on the
                        ' print-range form, not on mintFlag.
                        If gFrmプリント範囲.lbl年月.Visible = True Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月From.Text
                            row("TO") = gFrmプリント範囲.txt年月To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 3
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt日付From.Text
                            ' The end date is written only when its text box is visible. Otherwise
                            ' the row keeps the default TO and a TOFLAG of 0, so only the start
                            ' date prints.
                            If gFrmプリント範囲.txt日付To.Visible = True Then
                                row("TO") = gFrmプリント範囲.txt日付To.Text
                                row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 4
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt大分類From.Text
                            row("TO") = gFrmプリント範囲.txt大分類To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 5
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt分類From.Text
                            row("TO") = gFrmプリント範囲.txt分類To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 6
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt部門From.Text
                            row("TO") = gFrmプリント範囲.txt部門To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 7
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt仕入先From.Text
                            row("TO") = gFrmプリント範囲.txt仕入先To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)
                        End If

                    Case 8
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtメーカーFrom.Text
                            row("TO") = gFrmプリント範囲.txtメーカーTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)
                        End If

                    Case 9
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt商品From.Text
                            row("TO") = gFrmプリント範囲.txt商品To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 10
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt得意先From.Text
                            row("TO") = gFrmプリント範囲.txt得意先To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 11
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt担当者From.Text
                            row("TO") = gFrmプリント範囲.txt担当者To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 12
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtクラスFrom.Text
                            row("TO") = gFrmプリント範囲.txtクラスTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 13
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt委託From.Text
                            row("TO") = gFrmプリント範囲.txt委託To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 14
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtレポートFrom.Text
                            row("TO") = gFrmプリント範囲.txtレポートTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 15
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtレジFrom.Text
                            row("TO") = gFrmプリント範囲.txtレジTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 16
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt品番From.Text
                            row("TO") = gFrmプリント範囲.txt品番to.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 17
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtカラーFrom.Text
                            row("TO") = gFrmプリント範囲.txtカラーTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 18
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtサイズFrom.Text
                            row("TO") = gFrmプリント範囲.txtサイズTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 19
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt季節From.Text
                            row("TO") = gFrmプリント範囲.txt季節To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 20
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月日From.Text
                            row("TO") = gFrmプリント範囲.txt年月日To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 21
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月日２From.Text
                            row("TO") = gFrmプリント範囲.txt年月日２To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 22
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月日３From.Text
                            row("TO") = gFrmプリント範囲.txt年月日３To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 23
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月日４From.Text
                            row("TO") = gFrmプリント範囲.txt年月日４To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                End Select
            End With
            i = i + 1
        Loop While i <= 23

    End Sub


    ''' <summary>
    ''' Writes the sorted condition rows to the header labels by position: row 0 goes to lbl1 and
    ''' its From, Kara and To labels, row 1 to lbl2, and so on up to row 9 and lbl10. intmax is the
    ''' last row index from the collection step. When it is -1 the loop body never runs, and all
    ''' condition labels keep their designed visibility. Rows past index 9 match no Case and are not
    ''' shown.
    ''' </summary>
    Private Sub Sub検索条件設定(ByVal dtbTitle As DataTable, ByVal intmax As Integer)

        Dim drtitle As DataRow
        Dim i As Integer
        For i = 0 To intmax
            ' intmax equals the row count minus 1, so every index read here exists in the table.
            drtitle = dtbTitle.Rows(i)
            Select Case i
                Case 0
                    ' TOFLAG 1 shows the separator and the end value; otherwise only the name and
                    ' start value are made visible. CInt always receives a number, because every
                    ' row has TOFLAG set either explicitly or through the default 0.
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl1Kara.Visible = True
                        lbl1To.Visible = True
                        lbl1To.Text = drtitle.Item("TO")
                    End If
                    lbl1.Visible = True
                    lbl1From.Visible = True
                    lbl1.Text = drtitle.Item("NAME")
                    lbl1From.Text = drtitle.Item("FROM")
                Case 1
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl2Kara.Visible = True
                        lbl2To.Visible = True
                        lbl2To.Text = drtitle.Item("TO")
                    End If
                    lbl2.Visible = True
                    lbl2From.Visible = True
                    lbl2.Text = drtitle.Item("NAME")
                    lbl2From.Text = drtitle.Item("FROM")
                Case 2
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl3Kara.Visible = True
                        lbl3To.Visible = True
                        lbl3To.Text = drtitle.Item("TO")
                    End If
                    lbl3.Visible = True
                    lbl3From.Visible = True
                    lbl3.Text = drtitle.Item("NAME")
                    lbl3From.Text = drtitle.Item("FROM")
                Case 3
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl4Kara.Visible = True
                        lbl4To.Visible = True
                        lbl4To.Text = drtitle.Item("TO")
                    End If
                    lbl4.Visible = True
                    lbl4From.Visible = True
                    lbl4.Text = drtitle.Item("NAME")
                    lbl4From.Text = drtitle.Item("FROM")
                Case 4
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl5Kara.Visible = True
                        lbl5To.Visible = True
                        lbl5To.Text = drtitle.Item("TO")
                    End If
                    lbl5.Visible = True
                    lbl5From.Visible = True
                    lbl5.Text = drtitle.Item("NAME")
                    lbl5From.Text = drtitle.Item("FROM")
                Case 5
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl6Kara.Visible = True
                        lbl6To.Visible = True
                        lbl6To.Text = drtitle.Item("TO")
                    End If
                    lbl6.Visible = True
                    lbl6From.Visible = True
                    lbl6.Text = drtitle.Item("NAME")
                    lbl6From.Text = drtitle.Item("FROM")
                Case 6
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl7Kara.Visible = True
                        lbl7To.Visible = True
                        lbl7To.Text = drtitle.Item("TO")
                    End If
                    lbl7.Visible = True
                    lbl7From.Visible = True
                    lbl7.Text = drtitle.Item("NAME")
                    lbl7From.Text = drtitle.Item("FROM")
                Case 7
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl8Kara.Visible = True
                        lbl8To.Visible = True
                        lbl8To.Text = drtitle.Item("TO")
                    End If
                    lbl8.Visible = True
                    lbl8From.Visible = True
                    lbl8.Text = drtitle.Item("NAME")
                    lbl8From.Text = drtitle.Item("FROM")
                Case 8
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl9Kara.Visible = True
                        lbl9To.Visible = True
                        lbl9To.Text = drtitle.Item("TO")
                    End If
                    lbl9.Visible = True
                    lbl9From.Visible = True
                    lbl9.Text = drtitle.Item("NAME")
                    lbl9From.Text = drtitle.Item("FROM")
                Case 9
                    If CInt(drtitle.Item("TOFLAG")) = 1 Then
                        lbl10Kara.Visible = True
                        lbl10To.Visible = True
                        lbl10To.Text = drtitle.Item("TO")
                    End If
                    lbl10.Visible = True
                    lbl10From.Visible = True
                    lbl10.Text = drtitle.Item("NAME")
                    lbl10From.Text = drtitle.Item("FROM")
            End Select
        Next i
    End Sub
End Class
