' Runs a query that, for one maker and part number over a date range, builds a chronological stock
' history of purchases, transfers, sales and stocktake differences with a running balance per row.
' Load opens or reuses the shared connection, hands it and gobjCommDB to the helper objects and
' subforms, reads the settings and the screen definition XML, and builds the in-memory tables.
' Shown wires the condition form gFrmプリント範囲's events to handlers here and shows it modally, and
' this form closes once that dialog returns. F12, handled in gFrmプリント範囲_Out, validates the
' conditions and drives gFrm集計明細 and gFrmモニター明細 in a fixed order. It merges their rows into
' gdtbMain, sorts them, computes the balances and opens gFrm履歴表示 with the chosen conditions. State
' passes mostly through globals such as gudt項目Data, gdtbMain and the name lookup tables, so Load
' has to finish before any handler runs.
Imports System.Data.OracleClient
Imports cntFkeyPanel86
Imports cntHaedPanel86
Imports clsCommDB
Imports clsTENPO
Imports clsBUMON
Imports clsTANTO
Imports clsMAKER
Imports clsSYOHN
Imports cls共通処理
Imports Frm集計明細
Imports Frmモニター明細
imports Frmプリント範囲
Imports Frm店舗選択
Imports Frm部門選択
Imports Frm仕入先選択
Imports Frmメーカー選択
Imports Frm季節選択

''' <summary>
''' Entry form and owner of the query flow. Its own window stays behind the modal condition dialog
''' and is closed as soon as that dialog returns.
''' </summary>
Public Class mFrmSK5031
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' InitializeComponent has to run before Load or Shown touch any control of the form.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Application.Run pumps messages for a new instance until that form closes. Windows Forms
    ''' expects the single-threaded apartment that STAThread gives the main thread.
    ''' </summary>
    <STAThread()> _
	Public Shared Sub Main()
		System.Windows.Forms.Application.Run(New mFrmSK5031())
    End Sub
    ''' <summary>
    ''' True only when Load opened the connection itself. FormClosed then closes it, while a
    ''' connection that was already open when Load ran is left open.
    ''' </summary>
    Private mblnDBOpen As Boolean       'DBオープン済みflag　True:済み　False:まだ

    ''' <summary>
    ''' Relative path of the screen definition. subXml_画面定義_Read puts the startup folder in front of
    ''' it, and Shown passes the same relative value to the condition form.
    ''' </summary>
    Private mstr画面定義_File As String = "\INI\SK5031_品番履歴問合せ.xml"
    ''' <summary>
    ''' Full path built at read time. It is also the target that subXML_NoFile writes when no file
    ''' exists yet.
    ''' </summary>
    Private mstrXml画面定義_File As String
    ''' <summary>
    ''' Used both to read the definition file and to write the default one, so both directions agree
    ''' on how the Japanese text is encoded.
    ''' </summary>
    Private Shift_JIS As System.Text.Encoding = _
		System.Text.Encoding.GetEncoding("Shift_JIS")

    ''' <summary>
    ''' Holds the definition lines, either deserialized from the file or set by subXML_NoFile. Each
    ''' field is a comma list that the 変換処理 routines split into the global item arrays.
    ''' </summary>
    Public mXml画面定義 As XmlData         '画面定義情報
    ''' <summary>
    ''' Built once for XmlData and used for both Deserialize and Serialize, so the file written for
    ''' a missing definition has the shape the reader expects.
    ''' </summary>
    Private serializer As New System.Xml.Serialization.XmlSerializer(GetType(XmlData))

    ''' <summary>
    ''' Row count of the last query. It is set from gdtbMain after sorting and forced to 0 after a
    ''' cancelled step, and gFrmプリント範囲_Out calls the display routine only when it is above 0.
    ''' </summary>
    Private mdecRec_Cnt As Decimal
    Private mdecRec_Cnt_M As Decimal
    Private mdecRec_Cnt_T As Decimal
    Private mTxtBox As NnsTextBox.NnsTextBox
    Private mintTag As Integer
    ''' <summary>
    ''' Raw command line from Command(). subXml_to_項目Data splits it on commas into gudtCommandData,
    ''' so it must be filled before the definition is read.
    ''' </summary>
    Private mstrCommand As String
    '****************************************************************
    '処Ｎ７名　：履歴問合せ
    '機能　：フォームの初期化動作
    'ＩＮＰＵＴ：なし
    'ＯＵＴＰＵＴ：なし
    '作成日付：2006/06/XX
    '変更日付：
    '****************************************************************
#End Region

    ''' <summary>
    ''' Writes the operator code, operator level and last CSV write path back into the shared
    ''' initial settings before the common shutdown, then drops the references to the shared helpers
    ''' and subforms. Example: glngIni担当者 123 is stored as "00123".
    ''' </summary>
    Private Sub mFrmSK5031_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        '初期ファイル書き込み
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        '共通終了

        gobjCommDB.psb共通終了()
        ' Only a connection this form opened itself is closed. A connection that was already open
        ' when Load ran is left as it was.
        If mblnDBOpen = True Then
            gobjCommDB.mcnnMate.Close()
        End If

        'クラスモジュール　開放
        gobjCommDB = Nothing
        ' After these assignments any code still reaching for these globals gets Nothing, so
        ' nothing may use them once the form has closed.
        gobjTenpo = Nothing
        gobjBUMON = Nothing
        gobjTanto = Nothing
        gobjMaker = Nothing
        gobjSystm = Nothing
        gobjHinban = Nothing
        gobjSname = Nothing
        gobjSiire = Nothing

        gFrmMs_Get = Nothing

        gFrm集計明細 = Nothing
        gFrmモニター明細 = Nothing
        gFrmプリント範囲 = Nothing

    End Sub

    ''' <summary>
    ''' The order of steps matters. pfc共通開始 loads the initial settings read further down, and the
    ''' connection must exist before it is handed to the helpers. The helpers need it before the
    ''' name lookups run, and mstrCommand must be set before subXml_画面定義_Read, whose conversion step
    ''' splits it.
    ''' </summary>
    Private Sub mFrmSK5031_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This version text is shown in the condition form's header panel during Shown.
        gstrVER = "Ver " & Me.ProductVersion
        gstrAPL_PATH = Application.StartupPath()
        ' gobjCommDB receives the startup folder before pfc共通開始, the step that reads the initial
        ' settings.
        gobjCommDB.mstrPATH = gstrAPL_PATH

        '共通開始（初期設定取得を含む)
        If Not gobjCommDB.pfc共通開始(Nothing) Then
            ' End stops the program abruptly, so FormClosed and its write-back of settings do not
            ' run on this path.
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
        End If


        'ＤＢオープン
        If mcnnMate.State = ConnectionState.Closed Then
            ' When mcnnMate is closed, gobjCommDB opens its own connection and that one is copied
            ' back into mcnnMate. Otherwise the already open mcnnMate is pushed into gobjCommDB,
            ' and mblnDBOpen stays False so FormClosed leaves it open.
            If Not gobjCommDB.pfcDBOpen() Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
            End If
            mcnnMate = gobjCommDB.mcnnMate
            ' Marks the connection as opened here, which is what FormClosed checks before closing
            ' it.
            mblnDBOpen = True
        Else
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False
        End If

        ' Every helper object and subform receives the same connection object. A helper added
        ' later needs the same assignment before any of its lookups run.
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        gobjBUMON.mcnnMate = gobjCommDB.mcnnMate
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjMaker.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
        gobjHinban.mcnnMate = gobjCommDB.mcnnMate
        gobjSname.mcnnMate = gobjCommDB.mcnnMate
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate

        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate

        gFrm集計明細.gcnnMate = gobjCommDB.mcnnMate
        gFrmモニター明細.gcnnMate = gobjCommDB.mcnnMate
        gFrmプリント範囲.mcnnMate = gobjCommDB.mcnnMate

        ' Each helper gets the same gobjCommDB instance; gFrmプリント範囲 receives it a few lines
        ' further down.
        gobjTenpo.mobjcommDB = gobjCommDB
        gobjHinban.mobjcommDB = gobjCommDB
        gobjTanto.mobjcommDB = gobjCommDB
        gobjMaker.mobjcommDB = gobjCommDB
        gobjSystm.mobjcommDB = gobjCommDB
        gobjSyohn.mobjcommDB = gobjCommDB
        gobjHinban.mobjcommDB = gobjCommDB
        gobjSname.mobjcommDB = gobjCommDB
        gobjSiire.mobjcommDB = gobjCommDB

        gFrmプリント範囲.gobjCommDB = gobjCommDB

        'システム日付取得

        gobjCommDB.pfcGetSysdate()
        ' Start date and time come from pfcGetSysdate, which fills mintSYSDATE and
        ' mintSYSDATE_Time.
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        '初期値よみ込み
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        ' Copies the initial settings into globals that the rest of the program reads. FormClosed
        ' writes back only the operator code, the operator level and the last CSV write path.
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
        gintIni複数起動 = gobjCommDB.Xml初期設定.Xml複数起動
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level   ' ガイダンスで取得　11,12,13
        gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode
        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック
        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索
        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日
        gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示


        '商品店舗共通コードロック
        gintSyohnTenpoLock = 0
        ' Each of these lookups reuses element 0 of gobjSname.mudtSNAME with the company, MAIN 999
        ' and a SUB code. VALUE1 is taken only when fncその他名_get returns True, so a missing record
        ' leaves the 0 assigned just before.
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 40
            If .fncその他名_get() Then
                gintSyohnTenpoLock = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        'クラスモジュールSyohnに値を渡す（処理一本化のため）
        gobjSyohn.mintSyohnTenpoLock = gintSyohnTenpoLock

        '専門店設定
        gintSENMON = 0
        gintColor_Select = 0
        gintSize_Select = 0
        ' gintColor_Select and gintSize_Select decide, in subRowData_Syori, between the raw
        ' COLOR/SSIZE text of a source row and a name looked up by COLONO/SIZENO. Only the value 1
        ' selects the raw text.
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 49
            If .fncその他名_get() Then
                gintColor_Select = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 50
            If .fncその他名_get() Then
                gintSize_Select = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 52
            If .fncその他名_get() Then
                gintSENMON = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        'コマンドライン取得

        mstrCommand = Command()

        'Xml からデータセットにデータを移す
        subXml_画面定義_Read()

        'システムテーブル　取得
        gobjSystm.subシステム_Clear_All()
        ' System record for the company, read into element 0 after a full clear. The start-of-term
        ' and closing-day globals come from that element.
        gobjSystm.mudtSYSTM(0).mintKAISYA = gintIni会社
        gobjSystm.fncシステム_get()
        gint期首 = gobjSystm.mudtSYSTM(0).mintHAJIME
        gint締日 = gobjSystm.mudtSYSTM(0).mintSIME

        ' Defines gdtbMain's columns once. It must run before any fetch, and running it a second
        ' time would fail because DataTable.Columns.Add rejects a name that already exists.
        subMainDataTable_Set()      'データテーブル

        ' Loads the four code-to-name tables used while rows are converted, so each row's names
        ' are resolved with DataTable.Rows.Find instead of separate lookups.
        subGetTenpoNM()         '店舗名称取得
        subGetSiireNM()         '仕入先名前取得
        subGetColorNM()         '商品色名称取得
        subGetsizeNM()          '商品サイズ名称取得
    End Sub

    ''' <summary>
    ''' Raised after the form is first shown. It wires the condition form's events, hands it the
    ''' definition arrays, fills its header and function-key panels and then blocks in ShowDialog.
    ''' The whole session happens inside that dialog, and this form closes as soon as it returns.
    ''' </summary>
    Private Sub mFrmSK5031_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        With gFrmプリント範囲

            ' Shown is raised once per form, so each handler is attached only once. Attaching them
            ' again would make every condition-form event run its handler twice.
            AddHandler .Frmプリント範囲_ShownGo, AddressOf Me.gFrmプリント範囲_ShownGo
            AddHandler .Frmプリント範囲_Disp_New_Go, AddressOf Me.gFrmプリント範囲_Disp_New_Go
            AddHandler .Frmプリント範囲_Out, AddressOf Me.gFrmプリント範囲_Out
            AddHandler .Frmプリント範囲_TxtIn, AddressOf Me.gFrmプリント範囲_TxtIn
            AddHandler .Frmプリント範囲_Lost, AddressOf Me.gFrmプリント範囲_Lost
            AddHandler .Frmプリント範囲_Got, AddressOf Me.gFrmプリント範囲_Got
            AddHandler .Frmプリント範囲_Txtchg, AddressOf Me.gFrmプリント範囲_TxtChg
            AddHandler .Frmプリント範囲_Rbn1Chg, AddressOf Me.gFrmプリント範囲_Rbn1Chg
            AddHandler .Frmプリント範囲_Rbn2Chg, AddressOf Me.gFrmプリント範囲_Rbn2Chg
            AddHandler .Frmプリント範囲_Rbn3Chg, AddressOf Me.gFrmプリント範囲_Rbn3Chg
            AddHandler .Frmプリント範囲_Chk1Chg, AddressOf Me.gFrmプリント範囲_Chk1Chg
            AddHandler .Frmプリント範囲_Chk2chg, AddressOf Me.gFrmプリント範囲_Chk2Chg

            .mstr画面定義_File = mstr画面定義_File    'XML
            ' The definition arrays are handed over before ShowDialog, so the condition form has
            ' them when it is displayed.
            ReDim .gudtCommandData(UBound(gudtCommandData) + 1)
            .gudtCommandData = gudtCommandData
            ReDim .gudtチェックボックス項目Data(UBound(gudtチェックボックス項目Data) + 1)
            .gudtチェックボックス項目Data = gudtチェックボックス項目Data
            ReDim .gudtラジオボックス項目Data(UBound(gudtラジオボックス項目Data) + 1)
            .gudtラジオボックス項目Data = gudtラジオボックス項目Data
            ReDim .gudt項目Data(UBound(gudt項目Data) + 1)
            .gudt項目Data = gudt項目Data

            ' The title comes from Memo1 of item 0, which is the タイトル line. The window text drops
            ' both full-width and half-width spaces, so "品番履歴問合せ   " becomes "品番履歴問合せ" after the
            ' gstrPGMID prefix.
            gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd
            .Text = gstrPGMID & Replace(Replace(gHeaderTitle, "　", ""), " ", "")

            .CntHP.mcntHP_Init()    'ヘッダーパネル　初期化

            .CntHP.mcntHP_NAME(0) = gHeaderTitle
            .CntHP.mcntHP_NAME(1) = gstrIni名称
            .CntHP.mcntHP_NAME(2) = gstrVER
            .CntHP.mcntHP_NAME(3) = "店舗番号:"
            ' "####0" prints the number without leading zeros, so 7 gives "7" and 0 gives "0". The
            ' operator slot is redrawn later with "00000".
            .CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
            .CntHP.mcntHP_NAME(5) = "端末番号:"
            .CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
            .CntHP.mcntHP_NAME(7) = "担当者:"
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")
            ' The printer name goes into header slot 11 only when the definition names one. An
            ' empty value leaves the slot as mcntHP_Init set it.
            If Len(mXml画面定義.Xmlプリンター.Trim) > 0 Then
                .CntHP.mcntHP_NAME(11) = mXml画面定義.Xmlプリンター
            End If

            .CntHP.mcntHP_Disp()

            .CntFP.mcntFP_Init()    'Ｆキーパネル　初期化

            ' Each key slot gets a label, caption and colours. Slots 3, 13 and 17 start disabled
            ' here, and the assignments after the loop decide which keys are finally usable.
            .CntFP.mcntFPintF_FUNC(0) = True
            .CntFP.mcntFPintF_FUNC(1) = True
            .CntFP.mcntFPstrL_NAME(1) = "F1"
            .CntFP.mcntFPstrB_NAME(1) = "終了"
            .CntFP.mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
            .CntFP.mcntFPcolFColor(1) = System.Drawing.Color.Black
            .CntFP.mcntFPintF_FUNC(3) = False
            .CntFP.mcntFPstrL_NAME(3) = "F3"
            .CntFP.mcntFPstrB_NAME(3) = "中止"
            .CntFP.mcntFPcolBColor(3) = System.Drawing.Color.LightPink
            .CntFP.mcntFPcolFColor(3) = System.Drawing.Color.Red

            .CntFP.mcntFPintF_FUNC(5) = True
            .CntFP.mcntFPstrL_NAME(5) = "F5"                     '設定
            .CntFP.mcntFPstrB_NAME(5) = "表示"                     '設定
            .CntFP.mcntFPcolBColor(5) = gcolB表示
            .CntFP.mcntFPcolFColor(5) = gcolF表示
            .CntFP.mcntFPintF_FUNC(6) = True
            .CntFP.mcntFPstrL_NAME(6) = "F6"                     '設定
            .CntFP.mcntFPstrB_NAME(6) = "即印字"                   '設定
            .CntFP.mcntFPcolBColor(6) = gcolB即印字
            .CntFP.mcntFPcolFColor(6) = gcolF即印字
            .CntFP.mcntFPintF_FUNC(7) = True
            .CntFP.mcntFPstrL_NAME(7) = "F7"                     '設定
            .CntFP.mcntFPstrB_NAME(7) = "ＰＤＦ"                 '設定
            .CntFP.mcntFPcolBColor(7) = gcolBＰＤＦ
            .CntFP.mcntFPcolFColor(7) = gcolFＰＤＦ
            .CntFP.mcntFPintF_FUNC(8) = True
            .CntFP.mcntFPstrL_NAME(8) = "F8"                     '設定
            .CntFP.mcntFPstrB_NAME(8) = "ＣＳＶ"                 '設定
            .CntFP.mcntFPcolBColor(8) = gcolBＣＳＶ
            .CntFP.mcntFPcolFColor(8) = gcolFＣＳＶ

            .CntFP.mcntFPintF_FUNC(12) = True
            .CntFP.mcntFPstrL_NAME(12) = "F12"
            .CntFP.mcntFPstrB_NAME(12) = "実行"
            .CntFP.mcntFPcolBColor(12) = Color.White
            .CntFP.mcntFPcolFColor(12) = Color.Black
            .CntFP.mcntFPintF_FUNC(13) = False
            .CntFP.mcntFPstrL_NAME(13) = "F1 "
            .CntFP.mcntFPstrB_NAME(13) = "担当者"
            .CntFP.mcntFPcolBColor(13) = Color.LightGray
            .CntFP.mcntFPcolFColor(13) = Color.Black
            .CntFP.mcntFPintF_FUNC(17) = False
            .CntFP.mcntFPstrL_NAME(17) = "F5 "
            .CntFP.mcntFPstrB_NAME(17) = "設定"
            .CntFP.mcntFPcolBColor(17) = Color.LightGray
            .CntFP.mcntFPcolFColor(17) = Color.Black
            Dim i As Integer
            ' Copies slots 1 to 24 into .Fkey before the panel is drawn. The explicit assignments
            ' further down then override several of them.
            For i = 1 To 24
                .Fkey(i) = .CntFP.mcntFPintF_FUNC(i)
            Next
            .CntFP.cntsubFP_Disp(1)
            'FORM計
            .mblnChk_Cancel = False

            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
            .CntHP.mcntHP_Disp()

            '共通ボタン

            .Fkey(1) = True
            ' Final key state: 1, 3, 12, 13 and 17 are enabled, while 5 to 8 are disabled. As a
            ' result, display, print, PDF and CSV are labelled but cannot be pressed.
            .Fkey(3) = True
            .Fkey(5) = False
            .Fkey(6) = False
            .Fkey(7) = False
            .Fkey(8) = False
            .Fkey(12) = True
            .Fkey(13) = True
            .Fkey(17) = True

			.subFkey_Function()
			' Preselects the first option of radio group 1 before the dialog opens.
			.gudtラジオボックス項目Data(1).mblnchkNm1_Chk = True

			' Sets gint処理タイプ from the command line that Load parsed, before the dialog opens.
			subCommand_処理()

			' ShowDialog blocks until the condition form closes, for example through the F1 branch
			' of gFrmプリント範囲_Out. Closing this form afterwards ends Application.Run in Main.
			.ShowDialog()
			Me.Close()
		End With

	End Sub

    ''' <summary>
    ''' The first command-line item selects the processing type. An empty item gives 0; otherwise
    ''' Val reads the leading number, so "2" gives 2 and "abc" gives 0.
    ''' </summary>
    Private Sub subCommand_処理()
        If gudtCommandData(1).mstrConnand = "" Then
            gint処理タイプ = 0  '無条件
        Else
            gint処理タイプ = Val(gudtCommandData(1).mstrConnand)
        End If

    End Sub
    '*************************************************************************************
    '　機能：panelパラメータセット（Xml 画面定義 --->  XmlData :Get）
    '引数　：なし
    '戻り値：　なし
    '
    '備考  ：
    '
    '*************************************************************************************
    Private Sub subXml_画面定義_Read()

        ' Reads the definition when the file exists. Otherwise it first writes the built-in
        ' defaults to that path, so the next start reads them from disk. Either way the result
        ' ends up in mXml画面定義 and is converted into the global item arrays.
        Dim sr As System.IO.StreamReader    'ファイル読込Object

        '初期ファイル読み込み
        '画面定義ファイル存在チェック
        mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File

        If System.IO.File.Exists(mstrXml画面定義_File) Then       '画面定義データ存在あり
            'ファイル読込み
            sr = New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)
            Try

                ' Any failure while deserializing, including a malformed file, lands in the Catch.
                ' So does a conversion error in subXml_to_項目Data, such as a line with too few
                ' items or a non-numeric value. The Catch shows message (90,90) and closes this
                ' form.
                mXml画面定義 = serializer.Deserialize(System.Xml.XmlReader.Create(sr))
                sr.Close()


                'データセット置き換え
                subXml_to_項目Data()

            Catch ex As Exception
                'メッセージ取得（システムエラー＆終了）
                With gobjCommDB
                    If .FncGET_MSG(90, 90) = True Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With

                sr.Close()
                'コマンド終了
                Me.Close()

            End Try

        Else

            'Xml　データなし
            subXML_NoFile()
            'データセット置き換え
            subXml_to_項目Data()
        End If

    End Sub
    ''' <summary>
    ''' Supplies the built-in definition. Each item line is "Dummy" followed by fields in the order
    ''' named by the Xml名称 line: Name, Flag, Key, PosX, PosY, Inde, Tabs, Home, Order, Note,
    ''' NoteContents, ToTxtFlag, InitFrom, InitTo, NnsMaxByte, CopyFlag, Memo1 and Meno2. The
    ''' converters skip index 0 and read by position. Xml名称 itself is only a column legend and is
    ''' never converted.
    ''' </summary>
    Private Sub subXML_NoFile()
        mXml画面定義.Xml名称 = "Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ,ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ,Meno2             ,"
        mXml画面定義.Xmlタイトル = "Dummy,           ,0001,000,0000,0000,0000,0000,0999,00000,0000,                      ,000000000,0000000000000,0000000000000,0000000000,00000000,品番履歴問合せ                                           ,                  ,"
        ' Worked example for the store line: Name "店舗コード*:   ", Flag 1, Key 3, PosX 220, PosY 125,
        ' Index 1, TabStop 1, Home 3, Order 1, NoteFlag 0, ToTxtFlag 1, InitFrom 0, InitTo 99999,
        ' NnsMaxByte 5, CopyFlag 1.
        mXml画面定義.Xml店舗 = "Dummy,店舗コード*:   ,0001,003,0220,0125,0001,0001,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"
        mXml画面定義.Xml年月 = "Dummy,対象年月*:     ,0001,000,0220,0185,0002,0001,0900,00000,0002,年月                  ,000000001,0000000000000,0000000999999,0000000008,00000000,年月を設定してください。                                   ,                  ,"
        mXml画面定義.Xml日付 = "Dummy,対象日付*:     ,0001,001,0220,0210,0003,0001,0900,00000,0002,日付                  ,000000001,0000000000000,0000088888888,0000000007,00000000,基準日付を設定してください。                                   ,                  ,"
        mXml画面定義.Xml大分類 = "Dummy,大分類*:     ,0000,004,0220,0400,0000,0000,0007,00000,0000,大分類                ,000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml分類 = "Dummy,分類*:         ,0000,005,0220,0286,0000,0000,0006,00000,0000,分類                  ,000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml部門 = "Dummy,アイテム*:  　 ,0000,006,0220,0225,0000,0000,0005,00001,0000,部門                  ,000000001,0000000000000,0000000009999,0000000004,00000001,アイテムを設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml仕入先 = "Dummy,仕入先*:     ,0000,007,0220,0386,0000,0000,0008,00001,0000,仕入先                ,000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ,                  ,"
        mXml画面定義.Xmlメーカー = "Dummy,ブランド*: ,0001,008,0220,0325,0005,0001,0009,00001,0000,メーカー              ,000000000,0000000000000,0000999999999,0000000009,00000001,ブランドを設定してください。　０－９９９９９９９９９       ,                  ,"
        mXml画面定義.Xml商品 = "Dummy,商品 :         ,0001,010,0220,0275,0004,0001,0101,00001,0000,商品　　              ,000000000,0000000000000,0999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ,                  ,"
        mXml画面定義.Xml得意先 = "Dummy,得意先 :     ,0000,012,0220,0554,0000,0000,0022,00001,0000,得意先　              ,000000001,0000000000000,0999999999999,0000000013,00000001,得意先を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xml担当者 = "Dummy,担当者 :   　,0000,011,0220,0234,0000,0000,0014,00001,0000,担当者　　            ,000000001,0000000000000,0000000099999,0000000005,00000001,担当者を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xmlクラス = "Dummy,クラス :   　,0000,009,0220,0498,0000,0000,0023,00001,0000,クラス　　            ,000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml委託 = "Dummy,委託   :     　,0000,019,0220,0390,0000,0000,0999,00001,0000,委託　　　            ,000000001,0000000000000,0000000000009,0000000001,00000001,委託を設定してください。　０－９  　　               　　　,                  ,"
        mXml画面定義.Xmlレポート = "Dummy,レポート : ,0000,015,0220,0582,0000,0000,0999,00001,0000,レポート　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レポート番号を設定してください。　０－９９９９  　　       ,                  ,"
        mXml画面定義.Xmlレジ = "Dummy,レジ番号 :     ,0000,020,0220,0430,0000,0000,0999,00001,0000,レジ番号　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レジ番号を設定してください。　０－９９９９  　　      　　 ,                  ,"
        ' In the part-number line InitFrom is blank and InitTo is "zzzzzzzzzzzzzzz", which cannot
        ' be read as numbers. That is why sub各項目定義変換処理 keeps index 16 as trimmed strings.
        mXml画面定義.Xml品番 = "Dummy,品番*: 　　　　,0001,021,0220,0375,0006,0001,0030,00001,0000,品番番号　            ,000000000,           ,zzzzzzzzzzzzzzz,0000000015,00000001,品番を設定してください。　　　　　　　　　　　　     　　  ,                  ,"
        mXml画面定義.Xmlカラー = "Dummy,カラー*: 　　,0000,021,0220,0425,0007,0001,1308,00001,0000,カラー　　            ,000000001,0000000000000,0000000000999,0000000003,00000001,カラー番号を設定してください。　　　　　　　　　　　　     ,                  ,"
        mXml画面定義.Xmlサイズ = "Dummy,サイズ*: 　　,0000,021,0220,0475,0008,0001,1306,00001,0000,サイズ                ,000000001,0000000000000,0000000000099,0000000003,00000001,サイズ番号を設定してください。　　　　　　　　　　　　     ,                  ,"
        mXml画面定義.Xml季節 = "Dummy,シーズン : 　　,0000,021,0220,0340,0000,0000,1303,00001,0000,シーズン              ,000000001,0000000000000,0000000000009,0000000001,00000001,シーズン番号を設定してください。　　　　　　　　　　　　   ,                  ,"
        mXml画面定義.Xml年月日 = "Dummy,  仕入期間 : ,0000,001,0220,0308,0000,0000,0900,00001,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,仕入期間を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日２ = "Dummy,年月日２ : ,0000,001,0220,0436,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日３ = "Dummy,年月日３ : ,0000,001,0220,0486,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日４ = "Dummy,年月日４ : ,0000,001,0220,0536,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"

        ' Check and radio lines use a different layout: Dummy, Flag, group caption, X, Y, width
        ' and height, then six groups of enabled flag, X, Y and caption, read as positions 1 to
        ' 30.
        mXml画面定義.Xmlチェック1 = "Dummy,0,プリント店舗,220,430,590,062,1,152,024,個別店舗,1,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"
        mXml画面定義.Xmlチェック2 = "Dummy,0,０を印字する,220,500,590,062,1,152,024,数量０を印字する,0,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"

        ' Radio lines begin with a full-width space before Dummy. This is harmless because index 0
        ' is never read.
        mXml画面定義.Xmlラジオ1 = "　Dummy,0,集計単位　　,220,480,590,062,1,152,024,アイテム別,1,388,024,ブランド別,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"
        mXml画面定義.Xmlラジオ2 = "　Dummy,0,期間指定    ,220,114,220,300,1,060,040,日 次   ,1,060,080,週      ,1,060,120,月　次  ,1,060,160,４半期  ,1,060,200,年　次  ,1,060,240,期間指定,"
        mXml画面定義.Xmlラジオ3 = "　Dummy,0,期間指定    ,220,114,220,300,1,060,040,日 次   ,1,060,080,週      ,1,060,120,月　次  ,1,060,160,４半期  ,1,060,200,年　次  ,1,060,240,期間指定,"

        ' Report header lines carry up to 30 captions after Dummy. The converter reads positions 1
        ' to 30, so empty positions simply become empty captions.
        mXml画面定義.Xml帳票ヘッダーA = "Dummy,日付,区分名称,伝票,店舗,(名称),ＪＡＮ,カ,ラー,サ,イズ,仕入,移動,売上,ロス,在庫,備考,,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーB = "Dummy,    ,        ,         ,        ,        ,      ,      ,        ,        ,      ,      ,        ,        ,      ,      ,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーC = "Dummy,部門,部門名称,売上点数,売上金額,構成比,前年比,売上点数,売上金額,構成比,前年比,売上点数,売上金額,構成比,前年比,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーD = "Dummy,ｱｲﾃﾑ,ｱｲﾃﾑ名称,ﾌﾞﾗﾝﾄﾞ,ﾌﾞﾗﾝﾄﾞ名称,分類小計,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
        ' An empty printer name means Shown leaves header slot 11 at its initial value.
        mXml画面定義.Xmlプリンター = ""

        ' Append False replaces any existing file. The Shift_JIS encoding matches what
        ' subXml_画面定義_Read uses to read it back.
        Dim sw As New System.IO.StreamWriter(mstrXml画面定義_File, False, Shift_JIS)
        serializer.Serialize(sw, mXml画面定義)
        sw.Close()

    End Sub
    ''' <summary>
    ''' Splits each definition line on commas and stores it under a fixed index: items 0 to 23 go
    ''' into gudt項目Data, check groups into 1 and 2, radio groups into 1 to 3 and report headers into
    ''' 1 to 4. Other code relies on these indexes, for example sub集計明細_共通項目作成 reads item 1 as the
    ''' store and item 16 as the part number. The command line is parsed last.
    ''' </summary>
    Private Sub subXml_to_項目Data()
        Dim strNote() As String
        '処理項目名称一覧テーブル(項目）に画面定義をコピーする

        '項目（帳票項目）個別定義（条件項目のみ）
        gudt項目Data(0).mintHome = 14
        strNote = Split(mXml画面定義.Xmlタイトル, ",")
        sub各項目定義変換処理(strNote, 0)
        strNote = Split(mXml画面定義.Xml店舗, ",")
        sub各項目定義変換処理(strNote, 1)
        strNote = Split(mXml画面定義.Xml年月, ",")
        sub各項目定義変換処理(strNote, 2)
        strNote = Split(mXml画面定義.Xml日付, ",")
        sub各項目定義変換処理(strNote, 3)
        strNote = Split(mXml画面定義.Xml大分類, ",")
        sub各項目定義変換処理(strNote, 4)
        strNote = Split(mXml画面定義.Xml分類, ",")
        sub各項目定義変換処理(strNote, 5)
        strNote = Split(mXml画面定義.Xml部門, ",")
        sub各項目定義変換処理(strNote, 6)
        strNote = Split(mXml画面定義.Xml仕入先, ",")
        sub各項目定義変換処理(strNote, 7)
        strNote = Split(mXml画面定義.Xmlメーカー, ",")
        sub各項目定義変換処理(strNote, 8)
        strNote = Split(mXml画面定義.Xml商品, ",")
        sub各項目定義変換処理(strNote, 9)
        strNote = Split(mXml画面定義.Xml得意先, ",")
        sub各項目定義変換処理(strNote, 10)
        strNote = Split(mXml画面定義.Xml担当者, ",")
        sub各項目定義変換処理(strNote, 11)
        strNote = Split(mXml画面定義.Xmlクラス, ",")
        sub各項目定義変換処理(strNote, 12)
        strNote = Split(mXml画面定義.Xml委託, ",")
        sub各項目定義変換処理(strNote, 13)
        strNote = Split(mXml画面定義.Xmlレポート, ",")
        sub各項目定義変換処理(strNote, 14)
        strNote = Split(mXml画面定義.Xmlレジ, ",")
        sub各項目定義変換処理(strNote, 15)
        strNote = Split(mXml画面定義.Xml品番, ",")
        sub各項目定義変換処理(strNote, 16)
        strNote = Split(mXml画面定義.Xmlカラー, ",")
        sub各項目定義変換処理(strNote, 17)
        strNote = Split(mXml画面定義.Xmlサイズ, ",")
        sub各項目定義変換処理(strNote, 18)
        strNote = Split(mXml画面定義.Xml季節, ",")
        sub各項目定義変換処理(strNote, 19)
        strNote = Split(mXml画面定義.Xml年月日, ",")
        sub各項目定義変換処理(strNote, 20)
        strNote = Split(mXml画面定義.Xml年月日２, ",")
        sub各項目定義変換処理(strNote, 21)
        strNote = Split(mXml画面定義.Xml年月日３, ",")
        sub各項目定義変換処理(strNote, 22)
        strNote = Split(mXml画面定義.Xml年月日４, ",")
        sub各項目定義変換処理(strNote, 23)

        strNote = Split(mXml画面定義.Xmlチェック1, ",")
        subチェックボックス定義変換処理(strNote, 1)
        strNote = Split(mXml画面定義.Xmlチェック2, ",")
        subチェックボックス定義変換処理(strNote, 2)

        strNote = Split(mXml画面定義.Xmlラジオ1, ",")
        subラジオボックス定義変換処理(strNote, 1)
        strNote = Split(mXml画面定義.Xmlラジオ2, ",")
        subラジオボックス定義変換処理(strNote, 2)
        strNote = Split(mXml画面定義.Xmlラジオ3, ",")
        subラジオボックス定義変換処理(strNote, 3)


        '帳票ヘッダー
        strNote = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        sub帳票ヘッダー項目定義変換処理(strNote, 1)
        strNote = Split(mXml画面定義.Xml帳票ヘッダーB, ",")
        sub帳票ヘッダー項目定義変換処理(strNote, 2)
        strNote = Split(mXml画面定義.Xml帳票ヘッダーC, ",")
        sub帳票ヘッダー項目定義変換処理(strNote, 3)
        strNote = Split(mXml画面定義.Xml帳票ヘッダーD, ",")
        sub帳票ヘッダー項目定義変換処理(strNote, 4)

        'モニタープレビューもプリンタもあり
        gstrPrinterNm = mXml画面定義.Xmlプリンター

        'Ｃｏｍｍａｎｄライン
        strNote = Split(mstrCommand, ",")
        ' Splitting an empty command line gives one empty item. gudtCommandData(1) then becomes
        ' "", and subCommand_処理 later picks type 0.
        subＣｏｍｍａｎｄ項目定義変換処理(strNote)

    End Sub

    ''' <summary>
    ''' Reads exactly positions 1 to 30 of the split line. A line with fewer than 31 items raises
    ''' IndexOutOfRangeException, and non-numeric text in a numeric position fails in CInt.
    ''' </summary>
    Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim i2 As Integer
        i2 = intI
        '処理項目名称一覧テーブル(項目）に画面定義をコピーする
        gudtチェックボックス項目Data(i2).mintFlag = CInt(strData(1))
        gudtチェックボックス項目Data(i2).mstrGbxNm = strData(2)
        gudtチェックボックス項目Data(i2).mintLocationX = CInt(strData(3))
        gudtチェックボックス項目Data(i2).mintLocationY = CInt(strData(4))
        gudtチェックボックス項目Data(i2).mintSizeWidth = CInt(strData(5))
        gudtチェックボックス項目Data(i2).mintSizeHeight = CInt(strData(6))
        ' CBool turns the text "1" into True and "0" into False, so the enabled flags in the
        ' definition are written as digits.
        gudtチェックボックス項目Data(i2).mblnchkNm1Flag = CBool(strData(7))
        gudtチェックボックス項目Data(i2).mintchkNm1_X = CInt(strData(8))
        gudtチェックボックス項目Data(i2).mintchkNm1_Y = CInt(strData(9))
        gudtチェックボックス項目Data(i2).mstrchkNm1 = strData(10)
        gudtチェックボックス項目Data(i2).mblnchkNm2Flag = CBool(strData(11))
        gudtチェックボックス項目Data(i2).mintchkNm2_X = CInt(strData(12))
        gudtチェックボックス項目Data(i2).mintchkNm2_Y = CInt(strData(13))
        gudtチェックボックス項目Data(i2).mstrchkNm2 = strData(14)
        gudtチェックボックス項目Data(i2).mblnchkNm3Flag = CBool(strData(15))
        gudtチェックボックス項目Data(i2).mintchkNm3_X = CInt(strData(16))
        gudtチェックボックス項目Data(i2).mintchkNm3_Y = CInt(strData(17))
        gudtチェックボックス項目Data(i2).mstrchkNm3 = strData(18)
        gudtチェックボックス項目Data(i2).mblnchkNm4Flag = CBool(strData(19))
        gudtチェックボックス項目Data(i2).mintchkNm4_X = CInt(strData(20))
        gudtチェックボックス項目Data(i2).mintchkNm4_Y = CInt(strData(21))
        gudtチェックボックス項目Data(i2).mstrchkNm4 = strData(22)
        gudtチェックボックス項目Data(i2).mblnchkNm5Flag = CBool(strData(23))
        gudtチェックボックス項目Data(i2).mintchkNm5_X = CInt(strData(24))
        gudtチェックボックス項目Data(i2).mintchkNm5_Y = CInt(strData(25))
        gudtチェックボックス項目Data(i2).mstrchkNm5 = strData(26)
        gudtチェックボックス項目Data(i2).mblnchkNm6Flag = CBool(strData(27))
        gudtチェックボックス項目Data(i2).mintchkNm6_X = CInt(strData(28))
        gudtチェックボックス項目Data(i2).mintchkNm6_Y = CInt(strData(29))
        gudtチェックボックス項目Data(i2).mstrchkNm6 = strData(30)

    End Sub
    ''' <summary>
    ''' Same positional layout as the checkbox converter, stored into the radio array under the
    ''' given group number.
    ''' </summary>
    Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim i2 As Integer
        i2 = intI
        '処理項目名称一覧テーブル(項目）に画面定義をコピーする
        gudtラジオボックス項目Data(i2).mintFlag = CInt(strData(1))
        gudtラジオボックス項目Data(i2).mstrGbxNm = strData(2)
        gudtラジオボックス項目Data(i2).mintLocationX = CInt(strData(3))
        gudtラジオボックス項目Data(i2).mintLocationY = CInt(strData(4))
        gudtラジオボックス項目Data(i2).mintSizeWidth = CInt(strData(5))
        gudtラジオボックス項目Data(i2).mintSizeHeight = CInt(strData(6))
        gudtラジオボックス項目Data(i2).mblnchkNm1Flag = CBool(strData(7))
        gudtラジオボックス項目Data(i2).mintchkNm1_X = CInt(strData(8))
        gudtラジオボックス項目Data(i2).mintchkNm1_Y = CInt(strData(9))
        gudtラジオボックス項目Data(i2).mstrchkNm1 = strData(10)
        gudtラジオボックス項目Data(i2).mblnchkNm2Flag = CBool(strData(11))
        gudtラジオボックス項目Data(i2).mintchkNm2_X = CInt(strData(12))
        gudtラジオボックス項目Data(i2).mintchkNm2_Y = CInt(strData(13))
        gudtラジオボックス項目Data(i2).mstrchkNm2 = strData(14)
        gudtラジオボックス項目Data(i2).mblnchkNm3Flag = CBool(strData(15))
        gudtラジオボックス項目Data(i2).mintchkNm3_X = CInt(strData(16))
        gudtラジオボックス項目Data(i2).mintchkNm3_Y = CInt(strData(17))
        gudtラジオボックス項目Data(i2).mstrchkNm3 = strData(18)
        gudtラジオボックス項目Data(i2).mblnchkNm4Flag = CBool(strData(19))
        gudtラジオボックス項目Data(i2).mintchkNm4_X = CInt(strData(20))
        gudtラジオボックス項目Data(i2).mintchkNm4_Y = CInt(strData(21))
        gudtラジオボックス項目Data(i2).mstrchkNm4 = strData(22)
        gudtラジオボックス項目Data(i2).mblnchkNm5Flag = CBool(strData(23))
        gudtラジオボックス項目Data(i2).mintchkNm5_X = CInt(strData(24))
        gudtラジオボックス項目Data(i2).mintchkNm5_Y = CInt(strData(25))
        gudtラジオボックス項目Data(i2).mstrchkNm5 = strData(26)
        gudtラジオボックス項目Data(i2).mblnchkNm6Flag = CBool(strData(27))
        gudtラジオボックス項目Data(i2).mintchkNm6_X = CInt(strData(28))
        gudtラジオボックス項目Data(i2).mintchkNm6_Y = CInt(strData(29))
        gudtラジオボックス項目Data(i2).mstrchkNm6 = strData(30)

    End Sub
    ''' <summary>
    ''' Copies one item line into gudt項目Data by position. Numeric fields go through CInt or CLng, so
    ''' leading zeros such as "0220" become 220.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim i2 As Integer
        i2 = intI
        '処理項目名称一覧テーブル(項目）に画面定義をコピーする
        gudt項目Data(i2).mstrName = strData(1)
        gudt項目Data(i2).mintFlag = CInt(strData(2))        '処理順序項目　1-xx   数字　項目in順序
        gudt項目Data(i2).mintKey = CInt(strData(3))
        gudt項目Data(i2).mintPosX = CInt(strData(4))
        gudt項目Data(i2).mintPosY = CInt(strData(5))
        gudt項目Data(i2).mintIndex = CInt(strData(6))
        gudt項目Data(i2).mintTabStop = CInt(strData(7))
        gudt項目Data(i2).mintHome = CInt(strData(8))
        gudt項目Data(i2).mintOrder = CInt(strData(9))
        gudt項目Data(i2).mintNoteFlag = CInt(strData(10))
        gudt項目Data(i2).mstrNoteContents = strData(11)
        ' ToTxtFlag is kept only for items with Flag 1. For example, the default 大分類 line has Flag
        ' 0000 and ends up with ToTxtFlag 0 even though its field holds 1.
        If gudt項目Data(i2).mintFlag = 1 Then
            gudt項目Data(i2).mintToTxtFlag = CInt(strData(12))
        Else
            gudt項目Data(i2).mintToTxtFlag = 0
        End If
        ' Item 16 keeps InitFrom and InitTo as trimmed text: a blank From gives "" and To stays
        ' "zzzzzzzzzzzzzzz". CLng on those values would throw.
        If intI = 16 Then
            gudt項目Data(i2).mstrInitFrom = strData(13).Trim
            gudt項目Data(i2).mstrInitTo = strData(14).Trim
        Else
            gudt項目Data(i2).mlngInitFrom = CLng(strData(13))
            gudt項目Data(i2).mlngInitTo = CLng(strData(14))
        End If
        gudt項目Data(i2).mintNnsMaxByte = CInt(strData(15))
        gudt項目Data(i2).mintCopyFlag = CInt(strData(16))
        gudt項目Data(i2).mstrMemo1 = strData(17)
        gudt項目Data(i2).mstrMemo2 = strData(18)

    End Sub

    ''' <summary>
    ''' Positions 0 to 4 of the command line go to gudtCommandData(1) to (5). Further items are
    ''' ignored, and slots beyond the number of items supplied keep their earlier values.
    ''' </summary>
    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)
        Dim i As Integer
        For i = 0 To strData.GetUpperBound(0)
            Select Case i
                Case 0
                    gudtCommandData(1).mstrConnand = strData(0)
                Case 1
                    gudtCommandData(2).mstrConnand = strData(1)
                Case 2
                    gudtCommandData(3).mstrConnand = strData(2)
                Case 3
                    gudtCommandData(4).mstrConnand = strData(3)
                Case 4
                    gudtCommandData(5).mstrConnand = strData(4)
            End Select

        Next
    End Sub

    ''' <summary>
    ''' Copies positions 1 to 30 of a header line into HeaderNm1 to HeaderNm30 of the given header
    ''' row.
    ''' </summary>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim i2 As Integer
        i2 = intI
        '帳票項目名称一覧テーブル(帳票項目）に画面定義をコピーする
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm1 = strData(1)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm2 = strData(2)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm3 = strData(3)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm4 = strData(4)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm5 = strData(5)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm6 = strData(6)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm7 = strData(7)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm8 = strData(8)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm9 = strData(9)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm10 = strData(10)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm11 = strData(11)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm12 = strData(12)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm13 = strData(13)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm14 = strData(14)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm15 = strData(15)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm16 = strData(16)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm17 = strData(17)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm18 = strData(18)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm19 = strData(19)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm20 = strData(20)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm21 = strData(21)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm22 = strData(22)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm23 = strData(23)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm24 = strData(24)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm25 = strData(25)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm26 = strData(26)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm27 = strData(27)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm28 = strData(28)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm29 = strData(29)
        gudt帳票ヘッダー項目Data(i2).mstrHeaderNm30 = strData(30)

    End Sub
    '***************************************************************************************************
    '処Ｎ７名　　：商品履歴データセット（subデータ取得処理)
    '機能　　　：指定された対象商品の履歴情報を表示する
    '入力　　　：
    '出力　　　：
    '着眼点　　：
    '
    '作成日付　：2006/11/30
    '変更日付　：
    '変更理由　：
    '
    '***************************************************************************************************
    Private Sub subデータ取得処理()

        ' Runs the history query in fixed steps: a carry-forward pass through gFrm集計明細, three
        ' gFrmモニター明細 passes with gintTABLE 36, 38 and 34, then a stocktake pass through gFrm集計明細.
        ' Each pass adds rows of its own type to gdtbMain; the table is then sorted, running stock
        ' is computed and the result is shown. A cancel in either gFrm集計明細 pass stops the
        ' remaining steps and ends with message (3,3).
        Dim intTenpo As Integer
        Dim lngFUDEC_DateFrom As Integer
        Dim lngFUDEC_DateTo As Integer
        Dim intMaker As Integer
        Dim strHinban As String
        Dim intColorFrom As Integer
        Dim intColorTo As Integer
        Dim intSizeFrom As Integer
        Dim intSizeTo As Integer
        Dim intTenpoTo As Integer
        Dim strSort As String
        'SORTキー
        strSort = "DATE , KUBN , DENP "

        Dim blnDataExist As Boolean
        blnDataExist = True

        '取得条件項目　退避
        intTenpo = CInt(gFrmプリント範囲.txt店舗From.Text)
        ' The date boxes are converted by removing "/" and passing the remaining digits to CInt.
        ' Empty or non-numeric text therefore fails here, before any pass runs.
        lngFUDEC_DateFrom = CInt(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
        lngFUDEC_DateTo = CInt(Replace(gFrmプリント範囲.txt日付To.Text, "/", ""))
        intMaker = CInt(gFrmプリント範囲.txtメーカーFrom.Text)
        strHinban = gFrmプリント範囲.txt品番From.Text
        intColorFrom = CInt(gFrmプリント範囲.txtカラーFrom.Text)
        intColorTo = CInt(gFrmプリント範囲.txtカラーTo.Text)
        intSizeFrom = CInt(gFrmプリント範囲.txtサイズFrom.Text)
        intSizeTo = CInt(gFrmプリント範囲.txtサイズTo.Text)


        ' The store To bound comes from its own box only when the processing store is 99999.
        ' Otherwise the range is From..From, a single store.
        If gintIni処理店舗 = 99999 Then
            intTenpoTo = CInt(gFrmプリント範囲.txt店舗To.Text)
        Else
            intTenpoTo = intTenpo
        End If


        With gFrmプリント範囲

            ' The progress bar has 10 steps. The passes below advance it to 2, 3, 4, 6, 7, 8 and
            ' 9, and it ends at 10 whether or not data was found.
            .CntFP.mcntFPintPbar(0) = 10
            .CntFP.mcntFPintPbar(1) = 1
            .CntFP.cntsubFP_Disp(6)


            With gobjCommDB
                If .FncGET_MSG(37, 37) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            mdecRec_Cnt = 0

            ' Clear drops the previous run's rows but keeps the columns defined by
            ' subMainDataTable_Set.
            gdtbMain.Clear()        'データテーブルクリア

            If blnDataExist = True Then
                '***************************************************************************
                '
                ' 履歴　取得処理
                '
                '***************************************************************************
                .CntFP.mcntFPintPbar(1) = 2
                .CntFP.cntsubFP_Disp(6)
                With gFrm集計明細
                    'ワーク初期化
                    .subPara_new()
                    .gintDataTableNo = 1
                    .gintBaraType = 0       '通常status
                    .gintTanaDate = 0
                    ' Runs after subPara_new so the conditions it copies from the condition form
                    ' survive. The date range is then written into gPara基本(1), which the common
                    ' step does not touch.
                    sub集計明細_共通項目作成()
                    .gPara基本(1).blnWhereFlag = True  'From-To
                    .gPara基本(1).lngFrom = lngFUDEC_DateFrom
                    .gPara基本(1).lngTo = lngFUDEC_DateTo
                    .gPara基本(26).intGroup = 0        '仕入先Group

                    .gPara取得(41).blnGetFlag = True      '仕入先Group
                    '売変
                    .gPara取得(1).blnGetFlag = True      '売上数1-11
                    .gPara取得(1).intTotal41 = 1         '売上数1-11
                    '移動売変
                    .gPara取得(7).blnGetFlag = True      '移動数1-11
                    .gPara取得(7).intTotal41 = 1         '売上数1-11
                    '移動元
                    .gPara取得(8).blnGetFlag = True      '移動数1-11
                    .gPara取得(8).intTotal41 = 1         '売上数1-11
                    '移動先
                    .gPara取得(9).blnGetFlag = True      '移動数1-11
                    .gPara取得(9).intTotal41 = 1         '売上数1-11
                    '値引
                    .gPara取得(10).blnGetFlag = True      '移動数1-11
                    .gPara取得(10).intTotal41 = 1         '売上数1-11
                    '入荷
                    .gPara取得(11).blnGetFlag = True      '移動数1-11
                    .gPara取得(11).intTotal41 = -1         '売上数1-11
                    '返品
                    .gPara取得(12).blnGetFlag = True      '移動数1-11
                    .gPara取得(12).intTotal41 = -1         '売上数1-11

                    .gPara明細(1).blnGetFlag = True      '明細な

                    ' The dialog is modal, and gudtOutTable_1 is read only when gblnCancel is
                    ' False.
                    .ShowDialog()
                    If .gblnCancel = False Then
                        'データセット
                        'データテーブルにデータ追加
                        subdtbData_To_dtbMain_Syori(0)
                    Else
                        ' Turning blnDataExist off skips every later pass, the sort and the stock
                        ' calculation.
                        blnDataExist = False
                    End If
                End With
            End If

            If blnDataExist = True Then
                '***************************************************************************
                '
                ' 入荷　取得処理
                '
                '***************************************************************************
                .CntFP.mcntFPintPbar(1) = 3
                .CntFP.cntsubFP_Disp(6)
                ' The monitor passes filter on the date range in slot 1, the store range in slot 3
                ' and the colour and size ranges in slots 32 and 33. Maker (slot 8) and part
                ' number (slot 31) are passed as single values with From equal to To. Only the
                ' gPara取得M flags that are set differ between passes.
                With gFrmモニター明細
                    'ワーク初期化
                    .subPara_new()
                    .gintBaraType = 0       '通常status
                    .gintTABLE = 36    '集計表名  取得
                    .gblnGeT明細 = True
                    .gblnGet合計 = False
                    .gblnFrmDisp = True    '表示フラグ
                    .gPara基本(1).blnWhereFlag = True  'From-To
                    .gPara基本(1).lngFrom = lngFUDEC_DateFrom
                    .gPara基本(1).lngTo = lngFUDEC_DateTo
                    .gPara基本(3).blnWhereFlag = True  'From-To
                    .gPara基本(3).lngFrom = intTenpo
                    .gPara基本(3).lngTo = intTenpoTo
                    .gPara基本(8).blnWhereFlag = True  'From-To
                    .gPara基本(8).lngFrom = intMaker
                    .gPara基本(8).lngTo = intMaker
                    .gPara基本(31).blnWhereFlag = True  '
                    .gPara基本(31).strFrom = strHinban
                    .gPara基本(31).strTo = strHinban
                    .gPara基本(32).blnWhereFlag = True  'From-To
                    .gPara基本(32).lngFrom = intColorFrom
                    .gPara基本(32).lngTo = intColorTo
                    .gPara基本(33).blnWhereFlag = True  'From-To  'サイズ コード
                    .gPara基本(33).lngFrom = intSizeFrom
                    .gPara基本(33).lngTo = intSizeTo

                    .gPara取得M(2).blnGetFlag = True   '売上金額 
                    .gPara取得M(3).blnGetFlag = True   '小計 
                    .gPara取得M(4).blnGetFlag = True   '返品 
                    .gPara取得M(6).blnGetFlag = True   '売上元
                    .gPara取得M(9).blnGetFlag = True    '値引売上消化
                    '値引消化
                    .gPara取得M(15).blnGetFlag = True   '売上消化売上 
                    .gPara取得M(20).blnGetFlag = True   '伝票No
                    .gPara取得M(42).blnGetFlag = True    '仕入先
                    .gPara取得M(43).blnGetFlag = True    'SUBKEY
                    .gPara取得M(55).blnGetFlag = True    '売上先
                    .gPara取得M(56).blnGetFlag = True    'A売上先


                    .ShowDialog()
                    If .gblnCancel = False Then
                        ' A cancel or an empty result here only means no rows are added. Unlike
                        ' the gFrm集計明細 passes, later steps still run.
                        If .gdtbOutTableM.Rows.Count > 0 Then
                            'データセット
                            'データテーブルにデータ追加
                            subdtbData_To_dtbMain_Syori(1)
                        End If
                    End If
                End With
            End If

            If blnDataExist = True Then
                '***************************************************************************
                '
                ' 移動　取得処理
                '
                '***************************************************************************
                .CntFP.mcntFPintPbar(1) = 4
                .CntFP.cntsubFP_Disp(6)
                With gFrmモニター明細
                    'ワーク初期化
                    .subPara_new()
                    .gintBaraType = 0       '通常status
                    ' Rows from this pass are stored as type 2, so they show transfer captions and
                    ' fill I_KOSU.
                    .gintTABLE = 38    '集計表名  取得
                    .gblnGeT明細 = True
                    .gblnGet合計 = False
                    .gblnFrmDisp = True    '表示フラグ
                    .gPara基本(1).blnWhereFlag = True  'From-To
                    .gPara基本(1).lngFrom = lngFUDEC_DateFrom
                    .gPara基本(1).lngTo = lngFUDEC_DateTo
                    .gPara基本(3).blnWhereFlag = True  'From-To
                    .gPara基本(3).lngFrom = intTenpo
                    .gPara基本(3).lngTo = intTenpoTo
                    .gPara基本(8).blnWhereFlag = True  'From-To
                    .gPara基本(8).lngFrom = intMaker
                    .gPara基本(8).lngTo = intMaker
                    .gPara基本(31).blnWhereFlag = True  '
                    .gPara基本(31).strFrom = strHinban
                    .gPara基本(31).strTo = strHinban
                    .gPara基本(32).blnWhereFlag = True  'From-To
                    .gPara基本(32).lngFrom = intColorFrom
                    .gPara基本(32).lngTo = intColorTo
                    .gPara基本(33).blnWhereFlag = True  'From-To  'サイズ コード
                    .gPara基本(33).lngFrom = intSizeFrom
                    .gPara基本(33).lngTo = intSizeTo

                    .gPara取得M(2).blnGetFlag = True   '売上金額 
                    .gPara取得M(3).blnGetFlag = True   '小計 
                    .gPara取得M(4).blnGetFlag = True   '返品 
                    .gPara取得M(5).blnGetFlag = True   'ﾛｽ
                    .gPara取得M(9).blnGetFlag = True    '値引売上消化
                    '値引消化
                    .gPara取得M(17).blnGetFlag = True   '売上消化売上   X145
                    .gPara取得M(20).blnGetFlag = True   '伝票No
                    .gPara取得M(43).blnGetFlag = True    'SUBKEY
                    .gPara取得M(44).blnGetFlag = True    '得意先
                    .gPara取得M(46).blnGetFlag = True    '移動先
                    .gPara取得M(47).blnGetFlag = True    '移動売変


                    .ShowDialog()
                    If .gblnCancel = False Then
                        If .gdtbOutTableM.Rows.Count > 0 Then
                            'データセット
                            'データテーブルにデータ追加
                            subdtbData_To_dtbMain_Syori(2)
                        End If
                    End If
                End With
            End If

            If blnDataExist = True Then
                '***************************************************************************
                '
                ' 売上　取得処理
                '
                '***************************************************************************
                .CntFP.mcntFPintPbar(1) = 6
                .CntFP.cntsubFP_Disp(6)
                With gFrmモニター明細
                    'ワーク初期化
                    .subPara_new()
                    .gintBaraType = 0       '通常status
                    ' Rows from this pass are stored as type 4 and fill U_KOSU. No pass in this
                    ' routine produces type 3.
                    .gintTABLE = 34    '集計表名  取得
                    .gblnGeT明細 = True
                    .gblnGet合計 = False
                    .gblnFrmDisp = True    '表示フラグ
                    .gPara基本(1).blnWhereFlag = True  'From-To
                    .gPara基本(1).lngFrom = lngFUDEC_DateFrom
                    .gPara基本(1).lngTo = lngFUDEC_DateTo
                    .gPara基本(3).blnWhereFlag = True  'From-To
                    .gPara基本(3).lngFrom = intTenpo
                    .gPara基本(3).lngTo = intTenpoTo
                    .gPara基本(8).blnWhereFlag = True  'From-To
                    .gPara基本(8).lngFrom = intMaker
                    .gPara基本(8).lngTo = intMaker
                    .gPara基本(31).blnWhereFlag = True  '
                    .gPara基本(31).strFrom = strHinban
                    .gPara基本(31).strTo = strHinban
                    .gPara基本(32).blnWhereFlag = True  'From-To
                    .gPara基本(32).lngFrom = intColorFrom
                    .gPara基本(32).lngTo = intColorTo
                    .gPara基本(33).blnWhereFlag = True  'From-To  'サイズ コード
                    .gPara基本(33).lngFrom = intSizeFrom
                    .gPara基本(33).lngTo = intSizeTo

                    .gPara取得M(2).blnGetFlag = True   '売上金額 
                    .gPara取得M(3).blnGetFlag = True   '小計 
                    .gPara取得M(5).blnGetFlag = True   'ﾛｽ
                    .gPara取得M(10).blnGetFlag = True    '値引売上消化
                    .gPara取得M(18).blnGetFlag = True   '売上消化売上   
                    '値引消化
                    .gPara取得M(23).blnGetFlag = True   '売上消化売上   
                    .gPara取得M(54).blnGetFlag = True   '伝票No
                    .gPara取得M(55).blnGetFlag = True    'SUBKEY

                    .gPara取得M(57).blnGetFlag = True    '売上先
                    .gPara取得M(58).blnGetFlag = True    'A売上先
                    .ShowDialog()
                    If .gblnCancel = False Then
                        If .gdtbOutTableM.Rows.Count > 0 Then
                            'データセット
                            'データテーブルにデータ追加
                            subdtbData_To_dtbMain_Syori(4)
                        End If
                    End If
                End With
            End If

            If blnDataExist = True Then
                '***************************************************************************
                '
                ' 棚卸し　取得処理
                '
                '***************************************************************************
                .CntFP.mcntFPintPbar(1) = 7
                .CntFP.cntsubFP_Disp(6)
                ' The stocktake pass groups by slots 1, 3 and 10, and its rows are stored as type
                ' 5.
                With gFrm集計明細
                    .subPara_new()
                    .gintDataTableNo = 1
                    .gintBaraType = 0       '通常status
                    .gintTanaDate = 0
                    sub集計明細_共通項目作成()
                    .gPara基本(1).blnWhereFlag = True  'From-To
                    .gPara基本(1).lngFrom = lngFUDEC_DateFrom
                    .gPara基本(1).lngTo = lngFUDEC_DateTo
                    .gPara基本(1).intGroup = 0        '仕入先Group
                    .gPara基本(3).intGroup = 1     '店舗
                    .gPara基本(10).intGroup = 2    '棚卸日付

                    .gPara取得(3).blnGetFlag = True   '月別取得
                    .gPara明細(1).blnGetFlag = True   '明細取得

                    .ShowDialog()
                    If .gblnCancel = False Then
                        'データセット
                        'データテーブルにデータ追加
                        subdtbData_To_dtbMain_Syori(5)
                    Else
                        blnDataExist = False
                    End If
                End With
            End If
            If blnDataExist = True Then
                '***************************************************************************
                '
                ' データテーブル　ソート
                '
                '***************************************************************************
                .CntFP.mcntFPintPbar(1) = 8
                .CntFP.cntsubFP_Disp(6)
                ' Setting DataView.Sort orders only the view, so the rows are copied in view order
                ' into a clone that has the same columns and no rows. The clone then replaces
                ' gdtbMain. sub在庫計算 walks Rows by index and depends on this order, where rows with
                ' the same DATE come in KUBN order (0 for 前残 first) and then by DENP.
                Dim dtv As DataView = gdtbMain.DefaultView

                Dim dtbWorkTable As DataTable
                Dim drv As DataRowView
                dtbWorkTable = gdtbMain.Clone
                dtv.Sort = strSort '日付、区分、伝票に対してカレントソート

                ' カレントソートが設定されたDataViewを使用してDataRowを抽出
                For Each drv In dtv
                    dtbWorkTable.ImportRow(drv.Row)
                Next drv
                ' After this line gdtbMain refers to the sorted copy, and the old table is left
                ' empty.
                gdtbMain.Clear()        'データテーブルクリア
                gdtbMain = dtbWorkTable
            End If
            If blnDataExist = True Then
                '***************************************************************************
                '
                ' 在庫　計算処理
                '
                '***************************************************************************
                .CntFP.mcntFPintPbar(1) = 9
                .CntFP.cntsubFP_Disp(6)
                ' Runs only after the sort, since each balance depends on the rows before it.
                sub在庫計算()
            End If

            .CntFP.mcntFPintPbar(1) = 10
            .CntFP.cntsubFP_Disp(6)

            gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            gFrmプリント範囲.CntFP.Refresh()


            If blnDataExist = True Then
                ' The count is taken after the sort. With 0 rows, message (15,15) is shown and
                ' focus returns to the product box; otherwise the history form opens.
                mdecRec_Cnt = gdtbMain.Rows.Count

                If mdecRec_Cnt = 0 Then
                    With gobjCommDB
                        If .FncGET_MSG(15, 15) = True Then
                            MsgBox(.mstrMsg_1)
                        End If
                    End With
                    .txt商品From.Focus()
                Else
                    sub履歴表示()

                End If
            End If


        End With

        If blnDataExist = False Then
            With gobjCommDB
                If .FncGET_MSG(3, 3) = True Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            mdecRec_Cnt = 0
        End If


    End Sub
    ''' <summary>
    ''' Copies the captions and chosen conditions from the condition form to gFrm履歴表示 and shows it
    ''' modally. A "*" in a caption becomes a space, so "品番*:" shows as "品番 :". The store To, colour
    ''' and size parts become visible only when the matching control on the condition form is
    ''' visible.
    ''' </summary>
    Private Sub sub履歴表示()
        With gFrm履歴表示
            .CntHP.mcntHP_Init()    'ヘッダーパネル　初期化
            .CntFP.mcntFP_Init()    'Ｆキーパネル　初期化

            .CntHP.mcntHP_NAME(0) = gFrmプリント範囲.CntHP.mcntHP_NAME(0)
            .lblHTENPO.Text = Replace(gFrmプリント範囲.lbl店舗.Text, "*", " ")
            .lblHDate.Text = Replace(gFrmプリント範囲.lbl日付.Text, "*", " ")
            .lblHMaker.Text = Replace(gFrmプリント範囲.lblメーカー.Text, "*", " ")
            .lblHHinban.Text = Replace(gFrmプリント範囲.lbl品番.Text, "*", " ")
            .lblHCOLO.Text = Replace(gFrmプリント範囲.lblカラー.Text, "*", " ")
            .lblHSIZE.Text = Replace(gFrmプリント範囲.lblサイズ.Text, "*", " ")

            .lblTenpoF.Text = gFrmプリント範囲.txt店舗From.Text
            .lblTenpoFNm.Text = gFrmプリント範囲.lbl店舗NmFrom.Text
            If gFrmプリント範囲.txt店舗To.Visible = True Then
                .lblTenpoT.Text = gFrmプリント範囲.txt店舗To.Text
                .lblTenpoTNm.Text = gFrmプリント範囲.lbl店舗NmTo.Text
                .lblTenpoK.Visible = True
                .lblTenpoT.Visible = True
                .lblTenpoTNm.Visible = True
            End If

            .lblDateF.Text = gFrmプリント範囲.txt日付From.Text
            .lblDateT.Text = gFrmプリント範囲.txt日付To.Text
            .lblMaker.Text = gFrmプリント範囲.txtメーカーFrom.Text
            .lblMakerNm.Text = gFrmプリント範囲.lblメーカーNmFrom.Text
            .lblHinban.Text = gFrmプリント範囲.txt品番From.Text
            .lblHinbanNm.Text = gFrmプリント範囲.lbl品番NmFrom.Text

            If gFrmプリント範囲.lblカラー.Visible = True Then
                .lblHCOLO.Visible = True
                .lblColoF.Visible = True
                .lblColoFNm.Visible = True
                .lblColoF.Text = gFrmプリント範囲.txtカラーFrom.Text
                .lblColoFNm.Text = gFrmプリント範囲.lblカラーNmFrom.Text
            End If
            If gFrmプリント範囲.txtカラーTo.Visible = True Then
                .lblCOLOKara.Visible = True
                .lblColoT.Visible = True
                .lblColoTNm.Visible = True
                .lblColoT.Text = gFrmプリント範囲.txtカラーTo.Text
                .lblColoTNm.Text = gFrmプリント範囲.lblカラーNmTo.Text
            End If
            If gFrmプリント範囲.lblサイズ.Visible = True Then
                .lblHSIZE.Visible = True
                .lblSizeF.Visible = True
                .lblSizeFNm.Visible = True
                .lblSizeF.Text = gFrmプリント範囲.txtサイズFrom.Text
                .lblSizeFNm.Text = gFrmプリント範囲.lblサイズNmFrom.Text
            End If
            If gFrmプリント範囲.txtサイズTo.Visible = True Then
                .lblSIZEKara.Visible = True
                .lblSizeT.Visible = True
                .lblSizeTNm.Visible = True
                .lblSizeT.Text = gFrmプリント範囲.txtサイズTo.Text
                .lblSizeTNm.Text = gFrmプリント範囲.lblサイズNmTo.Text
            End If


            .ShowDialog()
        End With
    End Sub

    Public Sub gFrmプリント範囲_TxtIn(ByVal e As Integer)
        Select Case e
        End Select
    End Sub
    Public Sub gFrmプリント範囲_ShownGo()
        With gFrmプリント範囲
        End With
    End Sub

    ''' <summary>
    ''' When the condition form raises this event, focus moves to its txt年月日From box.
    ''' </summary>
    Public Sub gFrmプリント範囲_Disp_New_Go()
        With gFrmプリント範囲
            .txt年月日From.Focus()
        End With
    End Sub
    Public Sub gFrmプリント範囲_TxtChg(ByVal e As Integer)
        With gFrmプリント範囲
            Select Case e
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Acts only on code 17, which reads txt商品From. It fills maker, part number, colour and size
    ''' from the product record at store 0 and looks up their names. An unknown product shows
    ''' "商品未登録" and leaves the other boxes as they were.
    ''' </summary>
    Public Sub gFrmプリント範囲_Lost(ByVal e As Integer)
        ' Guards against an event arriving after FormClosed has released the condition form.
        If gFrmプリント範囲 Is Nothing Then
            Exit Sub
        End If
        Dim intMaker As Integer
        Dim intColor, intSize As Long
        Dim strHinban As String
        Dim blnREAD As Boolean

        With gFrmプリント範囲
            ' While mblnChk_Cancel is True nothing is looked up. The flag is cleared at the end
            ' either way, so one cancel suppresses only one lost-focus event.
            If .mblnChk_Cancel = True Then
                '＊＊未処理
            Else
                Select Case e
                    Case 17
                        If .txt商品From.Text = "" Then
                            Exit Select
                        End If
                        ' An empty box exits the Select, and a code of 0 does nothing, so earlier
                        ' maker and part entries stay in place.
                        If CLng(.txt商品From.Text) <> 0 Then
                            Dim lngSYOHN_CD As Long
                            lngSYOHN_CD = CLng(.txt商品From.Text)
                            'データ取得(0-99999)
                            With gobjSyohn
                                .sub商品_Clear_All()        '初期値セット
                                .mudtSYOHN(0).mintKAISYA = gintIni会社       '会社cd
                                .mudtSYOHN(0).mintTENPO = 0                  '店舗cd
                                .mudtSYOHN(0).mlngCD = lngSYOHN_CD
                                blnREAD = .fnc商品_get()
                            End With
                            If blnREAD = True Then
                                gFrmプリント範囲.lbl商品NmFrom.Text = gobjSyohn.mudtSYOHN(0).mstrNM
                                intMaker = gobjSyohn.mudtSYOHN(0).mintMAKER
                                strHinban = gobjSyohn.mudtSYOHN(0).mstrHINBAN
                                intColor = gobjSyohn.mudtSYOHN(0).mintCOLONO
                                intSize = gobjSyohn.mudtSYOHN(0).mintSIZENO
                                ' "###0" and "#0" print without leading zeros, so maker 120 gives
                                ' "120" and colour 0 gives "0". Colour and size From and To both
                                ' get the product's own values, so the query covers exactly that
                                ' colour and size.
                                gFrmプリント範囲.txtメーカーFrom.Text = Format(intMaker, "###0")
                                gFrmプリント範囲.txt品番From.Text = strHinban
                                gFrmプリント範囲.txtカラーFrom.Text = Format(intColor, "#0")
                                gFrmプリント範囲.txtサイズFrom.Text = Format(intSize, "#0")
                                gFrmプリント範囲.txtカラーTo.Text = Format(intColor, "#0")
                                gFrmプリント範囲.txtサイズTo.Text = Format(intSize, "#0")
                                'メーカー名  取得処理
                                With gobjMaker
                                    .mintKaisya = gintIni会社
                                    .mintCd = intMaker
                                    .fncMaker_Check()
                                    gFrmプリント範囲.lblメーカーNmFrom.Text = .mstrMaker_Name
                                End With
                                '品番名称
                                With gobjHinban
                                    .mintKAISYA = gintIni会社
                                    .mintMAKER = intMaker
                                    .mstrHINBAN = strHinban
                                    .Fnc品番_Check()
                                    gFrmプリント範囲.lbl品番NmFrom.Text = .mstrHINBAN_NM
                                End With
                                'カラー名称
                                If intColor <> 0 Then
                                    With gobjSname
                                        .mintKaisya = gintIni会社
                                        .mintMain = 8
                                        .mlngSub = intColor
                                        .fncSname_Check()
                                        gFrmプリント範囲.lblカラーNmFrom.Text = .mstrSname_Name
                                        gFrmプリント範囲.lblカラーNmTo.Text = .mstrSname_Name
                                    End With
                                End If
                                'サイズ名称
                                If intSize <> 0 Then
                                    With gobjSname
                                        .mintKaisya = gintIni会社
                                        .mintMain = 6
                                        .mlngSub = intSize
                                        .fncSname_Check()
                                        gFrmプリント範囲.lblサイズNmFrom.Text = .mstrSname_Name
                                        gFrmプリント範囲.lblサイズNmTo.Text = .mstrSname_Name
                                    End With
                                End If
                            Else
                                gFrmプリント範囲.lbl商品NmFrom.Text = "商品未登録"
                            End If
                        End If
                    Case Else
                        '処理なし
                End Select
            End If

            .mblnChk_Cancel = False
       End With
    End Sub
    Public Sub gFrmプリント範囲_Rbn1Chg(ByVal e As Integer)
        Select Case e
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub
    Public Sub gFrmプリント範囲_Rbn2Chg(ByVal e As Integer)
        Select Case e
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub
    Public Sub gFrmプリント範囲_Rbn3Chg(ByVal e As Integer)
        Select Case e
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub
    Public Sub gFrmプリント範囲_Chk1Chg(ByVal e As Integer)
        Select Case e
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub
    Public Sub gFrmプリント範囲_Chk2Chg(ByVal e As Integer)
        Select Case e
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub
    Public Sub gFrmプリント範囲_Got(ByVal e As Integer)
    End Sub

    '***************************************************************************
    '処Ｎ７名　　：店舗名称 　取得
    '機能　　　：
    '
    '入力　　　：
    '出力　　　：
    '着眼点　　：
    '
    '作成日付　：2006/06/xx
    '変更日付　：
    '変更理由　：
    '
    '***************************************************************************

    Private Sub subGetTenpoNM()
        ' Adds a CD column (Int32, primary key) and an NM column, then fills rows for the company
        ' through gobjTenpo. The primary key is what lets fncTenpo_Nm_Get use Rows.Find.
        Dim ColumnsD(0) As DataColumn              'キーの定義
        ColumnsD(0) = gdtbTenpo.Columns.Add("CD", GetType(Int32))
        gdtbTenpo.PrimaryKey = ColumnsD
        gdtbTenpo.Columns.Add("NM", GetType(String))

        With gobjTenpo
            .mintKAISYA = gintIni会社

            .fncSQL_DataTable_Index_Get(gdtbTenpo)

        End With
    End Sub
    ''' <summary>
    ''' Returns NM for a store code, or "" when the code is not in gdtbTenpo. An unknown store
    ''' therefore gives an empty TENPO text in gdtbMain rather than an error.
    ''' </summary>
    Public Function fncTenpo_Nm_Get(ByVal intCd As Integer) As String
        Dim dRow As DataRow
        Dim PkeyValues(0) As Object
        Dim strTenpoNM As String = ""

        PkeyValues(0) = intCd
        dRow = gdtbTenpo.Rows.Find(PkeyValues)
        If dRow Is Nothing Then
        Else
            strTenpoNM = dRow.Item("NM").ToString()
        End If
        Return strTenpoNM

    End Function

    '***************************************************************************
    '処Ｎ７名　　：仕入先名称 　取得
    '機能　　　：
    '
    '入力　　　：
    '出力　　　：
    '着眼点　　：
    '
    '作成日付　：2006/010/xx
    '変更日付　：
    '変更理由　：
    '
    '***************************************************************************

    Private Sub subGetSiireNM()
        ' Same schema and fill pattern as the store table, for suppliers through gobjSiire.
        Dim ColumnsD(0) As DataColumn              'キーの定義
        ColumnsD(0) = gdtbSiire.Columns.Add("CD", GetType(Int32))
        gdtbSiire.PrimaryKey = ColumnsD
        gdtbSiire.Columns.Add("NM", GetType(String))

        With gobjSiire
            .mintKAISYA = gintIni会社

            .fncSQL_DataTable_Index_Get(gdtbSiire)
        End With
    End Sub
    ''' <summary>
    ''' Returns the supplier name, or "" when the code is absent. subRowData_Syori uses it to fill
    ''' SUB for type 1 rows.
    ''' </summary>
    Public Function fncSiire_Nm_Get(ByVal intCd As Integer) As String
        Dim dRow As DataRow
        Dim PkeyValues(0) As Object
        Dim strSiireNM As String = ""

        PkeyValues(0) = intCd
        dRow = gdtbSiire.Rows.Find(PkeyValues)
        If dRow Is Nothing Then
        Else
            strSiireNM = dRow.Item("NM").ToString()
        End If
        Return strSiireNM

    End Function

    '***************************************************************************
    '処Ｎ７名　　：色名称 　取得
    '機能　　　：
    '
    '入力　　　：
    '出力　　　：
    '着眼点　　：
    '
    '作成日付　：2006/05/20
    '変更日付　：
    '変更理由　：
    '***************************************************************************

    Private Sub subGetColorNM()

        ' Colour names come from gobjSname with MAIN 8, the same value used for colour names in
        ' gFrmプリント範囲_Lost.
        Dim ColumnsD(0) As DataColumn              'キーの定義
        ColumnsD(0) = gdtbColor.Columns.Add("CD", GetType(Int32))
        gdtbColor.PrimaryKey = ColumnsD
        gdtbColor.Columns.Add("NM", GetType(String))

        With gobjSname
            .mintKaisya = gintIni会社
            .mintMain = 8

            .fncSNAME_DataTable_Get_NM(gdtbColor)
        End With
    End Sub
    ''' <summary>
    ''' Returns the colour name for a code, or "" when none is found. It is used when
    ''' gintColor_Select is not 1.
    ''' </summary>
    Public Function fncColor_Nm_Get(ByVal intCd As Long) As String
        Dim dRow As DataRow
        Dim PkeyValues(0) As Object
        Dim strColorNm As String = ""

        PkeyValues(0) = intCd
        dRow = gdtbColor.Rows.Find(PkeyValues)
        If dRow Is Nothing Then
        Else
            strColorNm = dRow.Item("NM").ToString()
        End If
        Return strColorNm
    End Function
    '***************************************************************************
    '処Ｎ７名　　：サイズ名称 　取得
    '機能　　　：
    '
    '入力　　　：
    '出力　　　：
    '着眼点　　：
    '
    '作成日付　：2006/05/20
    '変更日付　：
    '変更理由　：
    '***************************************************************************

    Private Sub subGetsizeNM()


        ' Size names come from gobjSname with MAIN 6, the same value used for size names in
        ' gFrmプリント範囲_Lost.
        Dim ColumnsD(0) As DataColumn              'キーの定義
        ColumnsD(0) = gdtbSize.Columns.Add("CD", GetType(Int32))
        gdtbSize.PrimaryKey = ColumnsD
        gdtbSize.Columns.Add("NM", GetType(String))

        With gobjSname
            .mintKaisya = gintIni会社
            .mintMain = 6

            .fncSNAME_DataTable_Get_NM(gdtbSize)

        End With

    End Sub
    ''' <summary>
    ''' Returns the size name for a code, or "" when none is found. It is used when gintSize_Select
    ''' is not 1.
    ''' </summary>
    Public Function fncSize_Nm_Get(ByVal intCd As Long) As String
        Dim dRow As DataRow
        Dim PkeyValues(0) As Object
        Dim strSizeNm As String = ""

        PkeyValues(0) = intCd
        dRow = gdtbSize.Rows.Find(PkeyValues)
        If dRow Is Nothing Then
        Else
            strSizeNm = dRow.Item("NM").ToString()
        End If
        Return strSizeNm
    End Function
    '***************************************************************************
    '処Ｎ７名　　：データテーブルにデータ追加処理
    '機能　　　：
    '
    '入力　　　：
    '出力　　　：
    '着眼点　　：
    '
    '作成日付　：2006/06/
    '変更日付　：
    '変更理由　：
    '***************************************************************************
    Private Sub subdtbData_To_dtbMain_Syori(ByVal [Type] As Integer)
        ' Appends the result of the pass just finished to gdtbMain as rows of the given type. It
        ' reads the output table of whichever subform ran last, so it must be called right after
        ' that pass and before the next one reuses the subform.
        Dim drow As DataRow       'データテーブルローカル変数
        Dim i As Integer           'レコードポインターセット
        Dim intLoopMAX As Integer

        Select Case [Type]
            Case 0  '前残
                With gFrm集計明細
                    intLoopMAX = .gudtOutTable_1.Rows.Count     '集計数
                    ' An empty carry-forward result still adds one 前残 row dated at the From date,
                    ' with Z_KOSU 0 from the column default. This gives sub在庫計算 a starting row
                    ' even without carry-forward data.
                    If intLoopMAX = 0 Then  '対象なし　前残のみ
                        'データセット
                        subRowData_Syori_new0()
                    Else
                        For i = 0 To intLoopMAX - 1
                            'データテーブル（SEQ=ドリル）
                            subRowData_Syori(0, .gudtOutTable_1.Rows(i))
                        Next
                    End If
                End With
            ' Cases 1 to 4 differ only in the type passed on. Each reads gdtbOutTableM as left by
            ' the most recent gFrmモニター明細 pass.
            Case 1
                With gFrmモニター明細
                    intLoopMAX = .gdtbOutTableM.Rows.Count
                    For i = 0 To intLoopMAX - 1
                        subRowData_Syori(1, .gdtbOutTableM.Rows(i))
                    Next
                End With
            Case 2
                With gFrmモニター明細
                    intLoopMAX = .gdtbOutTableM.Rows.Count
                    For i = 0 To intLoopMAX - 1
                        subRowData_Syori(2, .gdtbOutTableM.Rows(i))
                    Next
                End With
            Case 3
                With gFrmモニター明細
                    intLoopMAX = .gdtbOutTableM.Rows.Count
                    For i = 0 To intLoopMAX - 1
                        subRowData_Syori(3, .gdtbOutTableM.Rows(i))
                    Next
                End With
            Case 4
                With gFrmモニター明細
                    intLoopMAX = .gdtbOutTableM.Rows.Count
                    For i = 0 To intLoopMAX - 1
                        subRowData_Syori(4, .gdtbOutTableM.Rows(i))
                    Next
                End With
            Case 5
                With gFrm集計明細
                    intLoopMAX = .gudtOutTable_1.Rows.Count
                    For i = 0 To intLoopMAX - 1
                        'データテーブル（SEQ=ドリル）
                        drow = .gudtOutTable_1.Rows(i)
                        ' Rows whose ZAI_R_KOSU is 0 are skipped, so only stocktake rows with a
                        ' nonzero difference reach gdtbMain.
                        If CDec(drow("ZAI_R_KOSU")) = 0 Then
                            '棚卸し数　無し
                        Else
                            'データテーブル（SEQ=ドリル）
                            subRowData_Syori(5, .gudtOutTable_1.Rows(i))
                        End If
                    Next
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Only DATE and the caption are set. KUBN and every quantity keep their defaults of 0, so the
    ''' row sorts first on its date and starts the balance at 0.
    ''' </summary>
    Private Sub subRowData_Syori_new0()
        Dim drwN As DataRow

        drwN = gdtbMain.NewRow() '新しい行を取得

        drwN("DATE") = CInt(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
        drwN("KUBNNM") = "前残"
        'データテーブル（SEQ=ドリル）
        gdtbMain.Rows.Add(drwN)
    End Sub

    ''' <summary>
    ''' Builds one gdtbMain row from a source row. KUBN holds the type, and each type writes its
    ''' quantity to its own column: 0 to Z_KOSU, 1 to S_KOSU, 2 and 3 to I_KOSU, 4 to U_KOSU and 5
    ''' to R_KOSU. The other quantity columns stay at 0, which lets sub在庫計算 use all four on every
    ''' row.
    ''' </summary>
    Private Sub subRowData_Syori(ByVal intTYpe As Integer, ByVal dROW As DataRow)
        Dim drwN As DataRow

        drwN = gdtbMain.NewRow() '新しい行を取得
        'set！！！  共通項目
        drwN("KUBN") = intTYpe
        Select Case intTYpe
            Case 0  '前残
                drwN("DATE") = CInt(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
                drwN("KUBNNm") = "前残"

                ' TOT1_KOSU of the carry-forward result becomes the opening balance that sub在庫計算
                ' starts from.
                drwN("Z_KOSU") = CDec(dROW.Item("TOT1_KOSU"))

            Case 1  '仕入
                drwN("DATE") = CInt(dROW.Item("S_DATE"))
                ' The caption comes from Fnc区分名称 using the source row's KUBN. A code that is not
                ' listed there gives an empty caption.
                drwN("KUBNNm") = Fnc区分名称(intTYpe, CInt(dROW.Item("KUBN")))
                drwN("DENP") = CInt(dROW.Item("DENP"))
                drwN("TENPO") = fncTenpo_Nm_Get(CInt(dROW.Item("TENPO")))
                ' SUB holds the supplier name for type 1 and the counterpart store from ATEN for
                ' types 2 and 3. Type 4 leaves it empty.
                drwN("SUB") = fncSiire_Nm_Get(CInt(dROW.Item("SIIRE")))
                drwN("JAN") = CLng(dROW.Item("JAN"))
                ' With gintColor_Select 1 the source row's COLOR text is shown as it is; otherwise
                ' the name is looked up from COLONO. Size follows the same rule with
                ' gintSize_Select.
                If gintColor_Select = 1 Then
                    drwN("COLO") = CStr(dROW.Item("COLOR"))
                Else
                    drwN("COLO") = fncColor_Nm_Get(CInt(dROW.Item("COLONO")))
                End If
                If gintSize_Select = 1 Then
                    drwN("SIZE") = CStr(dROW.Item("SSIZE"))
                Else
                    drwN("SIZE") = fncSize_Nm_Get(CInt(dROW.Item("SIZENO")))
                End If
                drwN("S_KOSU") = CDec(dROW.Item("KOSU"))
                ' The codes are kept beside the display names, so rows can still be identified by
                ' store, colour and size code.
                drwN("TENPOCD") = CInt(dROW.Item("TENPO"))
                drwN("COLOCD") = CInt(dROW.Item("COLONO"))
                drwN("SIZECD") = CInt(dROW.Item("SIZENO"))

            Case 2  '川上
                drwN("DATE") = CInt(dROW.Item("S_DATE"))
                drwN("KUBNNm") = Fnc区分名称(intTYpe, CInt(dROW.Item("KUBN")))
                drwN("DENP") = CInt(dROW.Item("DENP"))
                drwN("TENPO") = fncTenpo_Nm_Get(CInt(dROW.Item("TENPO")))
                drwN("SUB") = fncTenpo_Nm_Get(CInt(dROW.Item("ATEN")))

                drwN("JAN") = CLng(dROW.Item("JAN"))
                If gintColor_Select = 1 Then
                    drwN("COLO") = CStr(dROW.Item("COLOR"))
                Else
                    drwN("COLO") = fncColor_Nm_Get(CInt(dROW.Item("COLONO")))
                End If
                If gintSize_Select = 1 Then
                    drwN("SIZE") = CStr(dROW.Item("SSIZE"))
                Else
                    drwN("SIZE") = fncSize_Nm_Get(CInt(dROW.Item("SIZENO")))
                End If
                drwN("I_KOSU") = CDec(dROW.Item("KOSU"))
                drwN("TENPOCD") = CInt(dROW.Item("TENPO"))
                drwN("COLOCD") = CInt(dROW.Item("COLONO"))
                drwN("SIZECD") = CInt(dROW.Item("SIZENO"))
            Case 3  '川下
                drwN("DATE") = CInt(dROW.Item("S_DATE"))
                drwN("KUBNNm") = Fnc区分名称(intTYpe, CInt(dROW.Item("KUBN")))
                drwN("DENP") = CInt(dROW.Item("DENP"))
                drwN("TENPO") = fncTenpo_Nm_Get(CInt(dROW.Item("TENPO")))
                drwN("SUB") = fncTenpo_Nm_Get(CInt(dROW.Item("ATEN")))

                drwN("JAN") = CLng(dROW.Item("JAN"))
                If gintColor_Select = 1 Then
                    drwN("COLO") = CStr(dROW.Item("COLOR"))
                Else
                    drwN("COLO") = fncColor_Nm_Get(CInt(dROW.Item("COLONO")))
                End If
                If gintSize_Select = 1 Then
                    drwN("SIZE") = CStr(dROW.Item("SSIZE"))
                Else
                    drwN("SIZE") = fncSize_Nm_Get(CInt(dROW.Item("SIZENO")))
                End If
                drwN("I_KOSU") = CDec(dROW.Item("KOSU"))
                drwN("TENPOCD") = CInt(dROW.Item("TENPO"))
                drwN("COLOCD") = CInt(dROW.Item("COLONO"))
                drwN("SIZECD") = CInt(dROW.Item("SIZENO"))
            Case 4  '売上
                drwN("DATE") = CInt(dROW.Item("S_DATE"))
                drwN("KUBNNm") = Fnc区分名称(intTYpe, CInt(dROW.Item("KUBN")))
                drwN("DENP") = CInt(dROW.Item("DENP"))

                drwN("TENPO") = fncTenpo_Nm_Get(CInt(dROW.Item("TENPO")))
                drwN("JAN") = CLng(dROW.Item("JAN"))
                If gintColor_Select = 1 Then
                    drwN("COLO") = CStr(dROW.Item("COLOR"))
                Else
                    drwN("COLO") = fncColor_Nm_Get(CInt(dROW.Item("COLONO")))
                End If
                If gintSize_Select = 1 Then
                    drwN("SIZE") = CStr(dROW.Item("SSIZE"))
                Else
                    drwN("SIZE") = fncSize_Nm_Get(CInt(dROW.Item("SIZENO")))
                End If
                drwN("U_KOSU") = CDec(dROW.Item("KOSU"))
                drwN("TENPOCD") = CInt(dROW.Item("TENPO"))
                drwN("COLOCD") = CInt(dROW.Item("COLONO"))
                drwN("SIZECD") = CInt(dROW.Item("SIZENO"))
            Case 5  '棚卸し
                ' The stocktake date is read from GDATE with CLng and stored in the Int32 DATE
                ' column.
                drwN("DATE") = CLng(dROW.Item("GDATE"))  '棚卸し日付
                drwN("KUBNNm") = "棚卸差分"
                drwN("TENPO") = fncTenpo_Nm_Get(CInt(dROW.Item("GTENPO")))
                drwN("JAN") = CLng(dROW.Item("GSYOHN"))
                drwN("R_KOSU") = CDec(dROW.Item("ZAI_R_KOSU"))
                drwN("TENPOCD") = CInt(dROW.Item("GTENPO"))
                ' Looks up the product by JAN at the row's store to get its colour and size, which
                ' are filled only when fnc商品_get succeeds. COLOCD and SIZECD are taken from
                ' mudtSYOHN(0) either way, so on a failed lookup they hold whatever
                ' sub商品_Clear_All left.
                With gobjSyohn
                    .sub商品_Clear_All()        '初期値セット
                    .mudtSYOHN(0).mintKAISYA = gintIni会社       '会社cd
                    .mudtSYOHN(0).mintTENPO = dROW.Item("GTENPO")          '店舗cd
                    .mudtSYOHN(0).mlngCD = drwN("JAN")
                    If .fnc商品_get() = True Then
                        If gintColor_Select = 1 Then
                            drwN("COLO") = .mudtSYOHN(0).mstrCOLOR
                        Else
                            drwN("COLO") = fncColor_Nm_Get(.mudtSYOHN(0).mintCOLONO)
                        End If
                        If gintSize_Select = 1 Then
                            drwN("SIZE") = .mudtSYOHN(0).mstrSSIZE
                        Else
                            drwN("SIZE") = fncSize_Nm_Get(.mudtSYOHN(0).mintSIZENO)
                        End If
                    End If

                    drwN("COLOCD") = .mudtSYOHN(0).mintCOLONO
                    drwN("SIZECD") = .mudtSYOHN(0).mintSIZENO
                End With

        End Select

        'データテーブル（SEQ=ドリル）
        gdtbMain.Rows.Add(drwN)

    End Sub
    ''' <summary>
    ''' Maps a type and KUBN code to a caption; types 2 and 3 share one table. Any pair not listed
    ''' returns "", so (1, 3) gives "値引", (4, 11) gives "売上取消" and (4, 3) gives "".
    ''' </summary>
    Private Function Fnc区分名称(ByVal intType As Integer, ByVal intKubn As Integer) As String
        Dim strFnc区分名称 As String = ""
        Select Case intType
            Case 1  '仕入
                Select Case intKubn
                    Case 1
                        strFnc区分名称 = "仕入"
                    Case 2
                        strFnc区分名称 = "返品"
                    Case 3
                        strFnc区分名称 = "値引"
                    Case 4
                        strFnc区分名称 = "売変"
                    Case 11
                        strFnc区分名称 = "現金仕入"
                    Case 12
                        strFnc区分名称 = "現金返金"
                End Select

            Case 2  '移動
                Select Case intKubn
                    Case 1
                        strFnc区分名称 = "移動出"
                    Case 2
                        strFnc区分名称 = "移動入"
                    Case 3
                        strFnc区分名称 = "振替出"
                    Case 4
                        strFnc区分名称 = "振替入"
                    Case 11
                        strFnc区分名称 = "在庫－"
                    Case 12
                        strFnc区分名称 = "在庫＋"
                End Select
            Case 3  '移動
                Select Case intKubn
                    Case 1
                        strFnc区分名称 = "移動出"
                    Case 2
                        strFnc区分名称 = "移動入"
                    Case 3
                        strFnc区分名称 = "振替出"
                    Case 4
                        strFnc区分名称 = "振替入"
                    Case 11
                        strFnc区分名称 = "在庫－"
                    Case 12
                        strFnc区分名称 = "在庫＋"
                End Select
            Case 4  '売上
                Select Case intKubn
                    Case 1
                        strFnc区分名称 = "売上"
                    Case 2
                        strFnc区分名称 = "返品"
                    Case 11
                        strFnc区分名称 = "売上取消"
                    Case 12
                        strFnc区分名称 = "返品取消"
                End Select

        End Select
        Return strFnc区分名称
    End Function
    ''' <summary>
    ''' Running stock over the sorted gdtbMain. Row 0's Z_KOSU is the starting value, and each later
    ''' row gets the previous value + S_KOSU + I_KOSU − U_KOSU − R_KOSU written into its Z_KOSU.
    ''' Example: start 10, a purchase with S 5 gives 15, a sale with U 3 gives 12, a stocktake row
    ''' with R 2 gives 10. Row 0's own movement columns are not added, and an empty table leaves the
    ''' loop unrun.
    ''' </summary>
    Private Sub sub在庫計算()
        Dim decUriKosu As Decimal
        Dim lngRow As Integer
        Dim lngCnt As Integer
        Dim drwF As DataRow       'データテーブルローカル変数
        lngCnt = gdtbMain.Rows.Count
        For lngRow = 0 To lngCnt - 1
            drwF = gdtbMain.Rows(lngRow)
            If lngRow = 0 Then   '初回のみ
                decUriKosu = CDec(drwF.Item("Z_KOSU"))
            Else
                decUriKosu = decUriKosu + ((CDec(drwF.Item("S_KOSU")) + CDec(drwF.Item("I_KOSU")) - CDec(drwF.Item("U_KOSU"))) - CDec(drwF.Item("R_KOSU")))
                drwF.Item("Z_KOSU") = decUriKosu

            End If
        Next lngRow
    End Sub
    ''' <summary>
    ''' Every column gets a default, so a row written by any one type still holds 0 or "" in the
    ''' other columns. sub在庫計算 applies CDec to all quantity columns of every row, which would fail
    ''' on DBNull.
    ''' </summary>
    Private Sub subMainDataTable_Set()
        gdtbMain.Clear()
        gdtbMain.Columns.Add("DATE", GetType(Int32))
        gdtbMain.Columns("DATE").DefaultValue = 0
        gdtbMain.Columns.Add("KUBN", GetType(Int32))
        gdtbMain.Columns("KUBN").DefaultValue = 0
        gdtbMain.Columns.Add("KUBNNm", GetType(String))
        gdtbMain.Columns("KUBNNm").DefaultValue = ""
        gdtbMain.Columns.Add("DENP", GetType(Int32))
        gdtbMain.Columns("DENP").DefaultValue = 0
        gdtbMain.Columns.Add("TENPO", GetType(String))
        gdtbMain.Columns("TENPO").DefaultValue = ""
        gdtbMain.Columns.Add("SUB", GetType(String))
        gdtbMain.Columns("SUB").DefaultValue = ""
        gdtbMain.Columns.Add("JAN", GetType(Long))
        gdtbMain.Columns("JAN").DefaultValue = 0
        gdtbMain.Columns.Add("COLO", GetType(String))
        gdtbMain.Columns("COLO").DefaultValue = ""
        gdtbMain.Columns.Add("SIZE", GetType(String))
        gdtbMain.Columns("SIZE").DefaultValue = ""
        gdtbMain.Columns.Add("S_KOSU", GetType(Decimal))
        gdtbMain.Columns("S_KOSU").DefaultValue = 0
        gdtbMain.Columns.Add("I_KOSU", GetType(Decimal))
        gdtbMain.Columns("I_KOSU").DefaultValue = 0
        gdtbMain.Columns.Add("U_KOSU", GetType(Decimal))
        gdtbMain.Columns("U_KOSU").DefaultValue = 0
        gdtbMain.Columns.Add("R_KOSU", GetType(Decimal))
        gdtbMain.Columns("R_KOSU").DefaultValue = 0
        gdtbMain.Columns.Add("Z_KOSU", GetType(Decimal))
        gdtbMain.Columns("Z_KOSU").DefaultValue = 0
        gdtbMain.Columns.Add("TENPOCD", GetType(Integer))
        gdtbMain.Columns("TENPOCD").DefaultValue = 0
        gdtbMain.Columns.Add("COLOCD", GetType(Integer))
        gdtbMain.Columns("COLOCD").DefaultValue = 0
        gdtbMain.Columns.Add("SIZECD", GetType(Integer))
        gdtbMain.Columns("SIZECD").DefaultValue = 0


    End Sub

    '******************************************************************************
    '　機能：
    '引数　：　
    '戻り値：
    '
    '備考  ：
    '
    '*****************************************************************************
    Private Sub gFrmプリント範囲_Out(ByVal e As Integer)
        ' Handles function keys from the condition form. It first resets the progress bar, the
        ' message and gintRbnFlag1 to 4. Then 17 opens FrmSK5031_設定 modally and redraws panel 1; 1
        ' copies the operator code back for FormClosed to save and closes both forms; 12 validates
        ' and runs the query. Any other code does only the reset.
        Dim objFrm設定 As FrmSK5031_設定

        With gFrmプリント範囲
            .CntFP.mcntFPintPbar(1) = 0
            .CntFP.cntsubFP_Disp(6)
            .CntFP.mcntFPstrMsg = ""
            .CntFP.cntsubFP_Disp(5)
            gintRbnFlag1 = 0
            gintRbnFlag2 = 0
            gintRbnFlag3 = 0
            gintRbnFlag4 = 0
            Select Case e
                Case 17    '処理対象商品設定
                    '処理対象商品設定

                    objFrm設定 = New FrmSK5031_設定
                    objFrm設定.ShowDialog()

                    objFrm設定 = Nothing
                    .CntFP.cntsubFP_Disp(1)
                Case 1     '終了
                    glngIni担当者 = .glngIni担当者
                    .Close()
                    ' Closing this form after the condition form ends Application.Run, and
                    ' FormClosed then saves the copied operator code.
                    Me.Close()

                Case 12    '実行				                
                    If fnc実行条件チェック() = True Then
                        subデータ取得処理()
                        ' The display step runs only when the fetch left rows, because mdecRec_Cnt
                        ' is 0 after a cancel or an empty result.
                        If mdecRec_Cnt > 0 Then
                            sub履歴データ表示()
                        End If
                    End If

            End Select
        End With
        e = 0

    End Sub
    ''' <summary>
    ''' Checks in order and stops at the first failure: any field error flagged by the condition
    ''' form, then maker code 0, then a blank part number. Each failure puts its message on
    ''' function-panel slot 5 and returns False. For example, maker "0" with a blank part number
    ''' reports only the maker message.
    ''' </summary>
    Private Function fnc実行条件チェック() As Boolean
        fnc実行条件チェック = True
        With gFrmプリント範囲
            If .mblnERR_On = True Then    'ERR 項目あり　
                With gobjCommDB
                    If .FncGET_MSG(17, 17) = True Then '入力エラーがあります。
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                .CntFP.cntsubFP_Disp(5)
                fnc実行条件チェック = False
            ElseIf CInt(.txtメーカーFrom.Text) = 0 Then        'メーカー 
                With gobjCommDB
                    If .FncGET_MSG(109, 80) = True Then 'メーカーを入力してください。
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1 & .mstrMsg_2
                    End If
                End With
                .CntFP.cntsubFP_Disp(5)
                fnc実行条件チェック = False

            ElseIf .txt品番From.Text.Trim = "" Then        '品番　
                With gobjCommDB
                    If .FncGET_MSG(130, 80) = True Then '品番
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1 & .mstrMsg_2
                    End If
                End With
                .CntFP.cntsubFP_Disp(5)
                fnc実行条件チェック = False

            End If
        End With

    End Function
    '*****************************************************************************
    '　機能：履歴情報を表示
    '引数　：　
    '戻り値：
    '
    '備考  ：
    '
    '*****************************************************************************
    Private Sub sub履歴データ表示()
    End Sub
    '*****************************************************************************
    '　機能：
    '引数　：　
    '戻り値：
    '
    '備考  ：
    '
    '*****************************************************************************
    Private Sub sub集計明細_共通項目作成()
        ' Turns item definitions and condition-form boxes into gFrm集計明細 filters. For each item,
        ' mintFlag 0 leaves it out, 10 or 11 take the codes ticked in the matching selection form,
        ' and any other value reads the From/To boxes. A range covering everything (From 0 and To
        ' at the item's maximum) sets no filter. Otherwise mintToTxtFlag 1 uses From..To and any
        ' other value uses From for both ends.
        With gFrm集計明細
            '処理項目1　処理店舗
            If gudt項目Data(1).mintFlag = 0 Then
                '0:対象外                                          
            ElseIf gudt項目Data(1).mintFlag = 10 Or gudt項目Data(1).mintFlag = 11 Then '
                sub店舗_範囲_To_集計()
            Else    '1:ユーザー入力                                    
                ' With processing store 99999, From 0 and To 99999 or above leave the store
                ' unfiltered, and any other pair becomes the range. With any other processing
                ' store, say 3, only store 3 is queried whatever the boxes hold.
                If gintIni処理店舗 = 99999 Then  '未確定データ履歴なのかを
                    If CLng(gFrmプリント範囲.txt店舗From.Text) = 0 And CLng(gFrmプリント範囲.txt店舗To.Text) >= 99999 Then
                        .gPara基本(3).blnWhereFlag = False
                    Else
                        .gPara基本(3).blnWhereFlag = True  'From-To
                        .gPara基本(3).lngFrom = CLng(gFrmプリント範囲.txt店舗From.Text)
                        .gPara基本(3).lngTo = CLng(gFrmプリント範囲.txt店舗To.Text)
                    End If
                Else
                    .gPara基本(3).blnWhereFlag = True  'From-To 自店舗分のみ
                    .gPara基本(3).lngFrom = gintIni処理店舗
                    .gPara基本(3).lngTo = gintIni処理店舗
                End If
            End If

            '大分類
            If gudt項目Data(4).mintFlag = 1 Then '1:ユーザー入力
                ' Example: From 0 and To 9999 set no filter; From 10 and To 20 with mintToTxtFlag
                ' 0 filter on 10..10; with mintToTxtFlag 1 they filter on 10..20.
                If CLng(gFrmプリント範囲.txt大分類From.Text) = 0 And CLng(gFrmプリント範囲.txt大分類To.Text) >= 9999 Then
                Else
                    .gPara基本(4).blnWhereFlag = True  'From-To
                    If gudt項目Data(4).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)
                        .gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類To.Text)
                    Else
                        .gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)
                        .gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類From.Text)
                    End If
                End If
            End If
            '分類
            If gudt項目Data(5).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txt分類From.Text) = 0 And CLng(gFrmプリント範囲.txt分類To.Text) >= 9999 Then
                Else
                    .gPara基本(5).blnWhereFlag = True  'From-To
                    If gudt項目Data(5).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)
                        .gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類To.Text)
                    Else
                        .gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)
                        .gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類From.Text)
                    End If
                End If
            End If
            '部門
            If gudt項目Data(6).mintFlag = 0 Then
                '0:対象外                                          
            ElseIf gudt項目Data(6).mintFlag = 10 Or gudt項目Data(6).mintFlag = 11 Then '
                sub部門_範囲_To_集計()
            Else                '                                '1:ユーザー入力
                If CLng(gFrmプリント範囲.txt部門From.Text) = 0 And CLng(gFrmプリント範囲.txt部門To.Text) >= 9999 Then
                Else
                    .gPara基本(6).blnWhereFlag = True  'From-To
                    If gudt項目Data(6).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)
                        .gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門To.Text)
                    Else
                        .gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)
                        .gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門From.Text)
                    End If
                End If
            End If
            '仕入先
            If gudt項目Data(7).mintFlag <> 0 Then
                If gudt項目Data(7).mintFlag = 10 Or gudt項目Data(7).mintFlag = 11 Then '
                    sub仕入先_範囲_To_集計()
                Else                '                                '1:ユーザー入力
                    If CLng(gFrmプリント範囲.txt仕入先From.Text) = 0 And CLng(gFrmプリント範囲.txt仕入先To.Text) >= 999999 Then
                    Else
                        .gPara基本(7).blnWhereFlag = True  'From-To
                        If gudt項目Data(7).mintToTxtFlag = 1 Then  'From-To
                            .gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)
                            .gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先To.Text)
                        Else
                            .gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)
                            .gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先From.Text)
                        End If
                    End If
                End If
            End If
            'メーカー
            If gudt項目Data(8).mintFlag <> 0 Then
                If gudt項目Data(8).mintFlag = 10 Or gudt項目Data(8).mintFlag = 11 Then '
                    subメーカー_範囲_To_集計()
                Else                '                                '1:ユーザー入力
                    If CLng(gFrmプリント範囲.txtメーカーFrom.Text) = 0 And CLng(gFrmプリント範囲.txtメーカーTo.Text) >= 999999999 Then
                    Else
                        .gPara基本(8).blnWhereFlag = True  'From-To
                        If gudt項目Data(8).mintToTxtFlag = 1 Then  'From-To
                            .gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
                            .gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーTo.Text)
                        Else
                            .gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
                            .gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
                        End If
                    End If
                End If
            End If
            'クラス
            If gudt項目Data(12).mintFlag = 1 Then               '                               '1:ユーザー入力
                If CLng(gFrmプリント範囲.txtクラスFrom.Text) = 0 And CLng(gFrmプリント範囲.txtクラスTo.Text) >= 9999 Then
                Else
                    ' Item indexes and gPara基本 slots differ from here on: class is item 12 into
                    ' slot 9, operator item 11 into slot 11, customer item 10 into slot 12,
                    ' consignment item 13 into slot 19, report item 14 into slot 15 and register
                    ' item 15 into slot 20.
                    .gPara基本(9).blnWhereFlag = True  'From-To
                    If gudt項目Data(12).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)
                        .gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスTo.Text)
                    Else
                        .gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)
                        .gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスFrom.Text)
                    End If
                End If
            End If
            '担当者
            If gudt項目Data(11).mintFlag = 1 Then               '                               '1:ユーザー入力
                If CLng(gFrmプリント範囲.txt担当者From.Text) = 0 And CLng(gFrmプリント範囲.txt担当者To.Text) >= 9999999999999 Then
                Else
                    .gPara基本(11).blnWhereFlag = True  'From-To
                    If gudt項目Data(11).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)
                        .gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者To.Text)
                    Else
                        .gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)
                        .gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者From.Text)
                    End If
                End If
            End If
            '得意先
            If gudt項目Data(10).mintFlag = 1 Then               '                               '1:ユーザー入力
                If CLng(gFrmプリント範囲.txt得意先From.Text) = 0 And CLng(gFrmプリント範囲.txt得意先To.Text) >= 9999999999999 Then
                Else
                    .gPara基本(12).blnWhereFlag = True  'From-To
                    If gudt項目Data(10).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(12).lngFrom = CLng(gFrmプリント範囲.txt得意先From.Text)
                        .gPara基本(12).lngTo = CLng(gFrmプリント範囲.txt得意先To.Text)
                    Else
                        .gPara基本(12).lngFrom = CLng(gFrmプリント範囲.txt得意先From.Text)
                        .gPara基本(12).lngTo = CLng(gFrmプリント範囲.txt得意先From.Text)
                    End If
                End If
            End If
            '委託
            If gudt項目Data(13).mintFlag = 1 Then               '                               '1:ユーザー入力
                If CLng(gFrmプリント範囲.txt委託From.Text) = 0 And CLng(gFrmプリント範囲.txt委託To.Text) = 999999999 Then
                Else
                    .gPara基本(19).blnWhereFlag = True  'From-To
                    If gudt項目Data(13).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(19).lngFrom = CLng(gFrmプリント範囲.txt委託From.Text)
                        .gPara基本(19).lngTo = CLng(gFrmプリント範囲.txt委託To.Text)
                    Else
                        .gPara基本(19).lngFrom = CLng(gFrmプリント範囲.txt委託From.Text)
                        .gPara基本(19).lngTo = CLng(gFrmプリント範囲.txt委託From.Text)
                    End If
                End If
            End If
            'レポート
            If gudt項目Data(14).mintFlag = 1 Then               '                               '1:ユーザー入力
                If CLng(gFrmプリント範囲.txtレポートFrom.Text) = 0 And CLng(gFrmプリント範囲.txtレポートTo.Text) >= 9999 Then
                Else
                    .gPara基本(15).blnWhereFlag = True  'From-To
                    If gudt項目Data(14).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(15).lngFrom = CLng(gFrmプリント範囲.txtレポートFrom.Text)
                        .gPara基本(15).lngTo = CLng(gFrmプリント範囲.txtレポートTo.Text)
                    Else
                        .gPara基本(15).lngFrom = CLng(gFrmプリント範囲.txtレポートFrom.Text)
                        .gPara基本(15).lngTo = CLng(gFrmプリント範囲.txtレポートFrom.Text)
                    End If
                End If
            End If
            'レジ
            If gudt項目Data(15).mintFlag = 1 Then               '                               '1:ユーザー入力
                If CLng(gFrmプリント範囲.txtレジFrom.Text) = 0 And CLng(gFrmプリント範囲.txtレジTo.Text) >= 9999 Then
                Else
                    .gPara基本(20).blnWhereFlag = True  'From-To
                    If gudt項目Data(15).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(20).lngFrom = CLng(gFrmプリント範囲.txtレジFrom.Text)
                        .gPara基本(20).lngTo = CLng(gFrmプリント範囲.txtレジTo.Text)
                    Else
                        .gPara基本(20).lngFrom = CLng(gFrmプリント範囲.txtレジFrom.Text)
                        .gPara基本(20).lngTo = CLng(gFrmプリント範囲.txtレジFrom.Text)
                    End If
                End If
            End If
            '品番
            If gudt項目Data(16).mintFlag = 1 Then               '                               '1:ユーザー入力
                ' The part number is compared as text. A blank From with To at or above
                ' "zzzzzzzzzzzzzzz", the item's default InitTo, means no filter. Otherwise the
                ' bounds go to gstrHINBANFrom and gstrHINBANTo while gPara基本(26) carries the where
                ' flag.
                If gFrmプリント範囲.txt品番From.Text = "" And gFrmプリント範囲.txt品番to.Text >= "zzzzzzzzzzzzzzz" Then
                Else
                    .gPara基本(26).blnWhereFlag = True  'From-To
                    If gudt項目Data(16).mintToTxtFlag = 1 Then  'From-To

                        .gstrHINBANFrom = gFrmプリント範囲.txt品番From.Text
                        .gstrHINBANTo = gFrmプリント範囲.txt品番to.Text
                    Else
                        .gstrHINBANFrom = gFrmプリント範囲.txt品番From.Text
                        .gstrHINBANTo = gFrmプリント範囲.txt品番From.Text
                    End If
                End If
            End If
            'カラー
            If gudt項目Data(17).mintFlag = 1 Then               '                               '1:ユーザー入力
                ' Colour counts as unfiltered at From 0 with To 999 or above, size at 99 or above
                ' and season at 999 or above. These maximums match the InitTo values of the
                ' default colour and size lines.
                If CLng(gFrmプリント範囲.txtカラーFrom.Text) = 0 And CLng(gFrmプリント範囲.txtカラーTo.Text) >= 999 Then
                Else
                    .gPara基本(27).blnWhereFlag = True  'From-To
                    If gudt項目Data(17).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(27).lngFrom = CLng(gFrmプリント範囲.txtカラーFrom.Text)
                        .gPara基本(27).lngTo = CLng(gFrmプリント範囲.txtカラーTo.Text)
                    Else
                        .gPara基本(27).lngFrom = CLng(gFrmプリント範囲.txtカラーFrom.Text)
                        .gPara基本(27).lngTo = CLng(gFrmプリント範囲.txtカラーFrom.Text)
                    End If
                End If
            End If
            'サイズ
            If gudt項目Data(18).mintFlag = 1 Then               '                               '1:ユーザー入力
                If CLng(gFrmプリント範囲.txtサイズFrom.Text) = 0 And CLng(gFrmプリント範囲.txtサイズTo.Text) >= 99 Then
                Else
                    .gPara基本(28).blnWhereFlag = True  'From-To
                    If gudt項目Data(18).mintToTxtFlag = 1 Then  'From-To
                        .gPara基本(28).lngFrom = CLng(gFrmプリント範囲.txtサイズFrom.Text)
                        .gPara基本(28).lngTo = CLng(gFrmプリント範囲.txtサイズTo.Text)
                    Else
                        .gPara基本(28).lngFrom = CLng(gFrmプリント範囲.txtサイズFrom.Text)
                        .gPara基本(28).lngTo = CLng(gFrmプリント範囲.txtサイズFrom.Text)
                    End If
                End If
            End If
            'シーズン
            If gudt項目Data(19).mintFlag <> 0 Then
                If gudt項目Data(19).mintFlag = 10 Or gudt項目Data(19).mintFlag = 11 Then '
                    sub季節_範囲_To_集計()
                Else                '                                '1:ユーザー入力
                    If CLng(gFrmプリント範囲.txt季節From.Text) = 0 And CLng(gFrmプリント範囲.txt季節To.Text) >= 999 Then
                    Else
                        .gPara基本(29).blnWhereFlag = True  'From-To
                        If gudt項目Data(19).mintToTxtFlag = 1 Then  'From-To
                            .gPara基本(29).lngFrom = CLng(gFrmプリント範囲.txt季節From.Text)
                            .gPara基本(29).lngTo = CLng(gFrmプリント範囲.txt季節To.Text)
                        Else
                            .gPara基本(29).lngFrom = CLng(gFrmプリント範囲.txt季節From.Text)
                            .gPara基本(29).lngTo = CLng(gFrmプリント範囲.txt季節From.Text)
                        End If
                    End If
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Copies the codes ticked in gFrm店舗選択 into gFrm集計明細.mudtTENPO_SET, in the selection form's
    ''' order, and keeps mintTENPO_Free_MAX equal to their count. Example: codes 1, 2 and 3 with
    ''' blnTSEL True, False and True give {1, 3} and a count of 2. With no ticks the array is empty
    ''' and the count 0, while the where flag stays True.
    ''' </summary>
    Private Sub sub店舗_範囲_To_集計()

        Dim intTenpoMax As Integer
        Dim intLoop As Integer        'レコードポインターセット
        intTenpoMax = gFrmプリント範囲.gFrm店舗選択.mintTenpo_Max

        Dim intD As Integer

        With gFrm集計明細
            intD = -1
            '昇順
            .gPara基本(3).blnWhereFlag = True  'From-To
            ReDim .mudtTENPO_SET(-1)  '初期化
            .mintTENPO_Free_MAX = 0
            .mblnTenpoFree = True   '集計部！！！！
            For intLoop = 0 To intTenpoMax - 1
                If gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(intLoop).blnTSEL = True Then
                    intD = intD + 1
                    .mintTENPO_Free_MAX = intD + 1
                    ReDim Preserve .mudtTENPO_SET(intD)
                    .mudtTENPO_SET(intD) = gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(intLoop).intCd
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Same pattern as the store version, for the codes ticked in gFrm部門選択, filling mudtBUMON_SET
    ''' and mintBUMON_Free_MAX.
    ''' </summary>
    Private Sub sub部門_範囲_To_集計()
        Dim intBumonMax As Integer
        Dim intLoop As Integer        'レコードポインターセット
        intBumonMax = gFrmプリント範囲.gFrm部門選択.mintBumon_Max
        Dim intD As Integer
        With gFrm集計明細
            intD = -1
            '昇順
            .gPara基本(6).blnWhereFlag = True  'From-To
            ReDim .mudtBUMON_SET(-1)  '初期化
            .mintBUMON_Free_MAX = 0
            .mblnBumonFree = True   '集計部！！！！
            For intLoop = 0 To intBumonMax - 1
                If gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(intLoop).blnBSEL = True Then
                    intD = intD + 1
                    .mintBUMON_Free_MAX = intD + 1
                    ReDim Preserve .mudtBUMON_SET(intD)
                    .mudtBUMON_SET(intD) = gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(intLoop).intCd
                End If
            Next
        End With

    End Sub
    ''' <summary>
    ''' Same pattern for suppliers ticked in gFrm仕入選択, filling mudtSIIRE_SET and mintSIIRE_Free_MAX.
    ''' </summary>
    Private Sub sub仕入先_範囲_To_集計()
        Dim int仕入先Max As Integer
        Dim intLoop As Integer        'レコードポインターセット
        int仕入先Max = gFrmプリント範囲.gFrm仕入選択.mintSiire_Max
        Dim intD As Integer
        With gFrm集計明細
            intD = -1
            '昇順
            .gPara基本(7).blnWhereFlag = True  'From-To
            ReDim .mudtSIIRE_SET(-1)  '初期化
            .mintSIIRE_Free_MAX = 0
            .mblnSiireFree = True   '集計部！！！！
            For intLoop = 0 To int仕入先Max - 1
                If gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(intLoop).blnSEL = True Then
                    intD = intD + 1
                    .mintSIIRE_Free_MAX = intD + 1
                    ReDim Preserve .mudtSIIRE_SET(intD)
                    .mudtSIIRE_SET(intD) = gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(intLoop).intCd
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Same pattern for makers ticked in gFrmメーカー選択, filling mudtMAKER_SET and mintMAKER_Free_MAX.
    ''' </summary>
    Private Sub subメーカー_範囲_To_集計()
        Dim intMakerMax As Integer
        Dim intLoop As Integer        'レコードポインターセット
        intMakerMax = gFrmプリント範囲.gFrmメーカー選択.mintmaker_Max
        Dim intD As Integer
        With gFrm集計明細
            intD = -1
            '昇順
            .gPara基本(8).blnWhereFlag = True  'From-To
            ReDim .mudtMAKER_SET(-1)  '初期化
            .mintMAKER_Free_MAX = 0
            .mblnMakerFree = True   '集計部！！！！
            For intLoop = 0 To intMakerMax - 1
                If gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(intLoop).blnSEL = True Then
                    intD = intD + 1
                    .mintMAKER_Free_MAX = intD + 1
                    ReDim Preserve .mudtMAKER_SET(intD)
                    .mudtMAKER_SET(intD) = gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(intLoop).intCd
                End If
            Next
        End With
    End Sub
   
    ''' <summary>
    ''' Same pattern for seasons ticked in gFrm季節選択, filling mudtKISETU_SET and mintKISETU_Free_MAX.
    ''' </summary>
    Private Sub sub季節_範囲_To_集計()
        'シーズン 
        Dim intKisetuMax As Integer
        Dim intLoop As Integer        'レコードポインターセット
        intKisetuMax = gFrmプリント範囲.gFrm季節選択.mintKisetu_Max
        Dim intD As Integer
        With gFrm集計明細
            intD = -1
            '昇順
            .gPara基本(29).blnWhereFlag = True  'From-To
            ReDim .mudtKISETU_SET(-1)  '初期化
            .mintKISETU_Free_MAX = 0
            .mblnKisetuFree = True   '集計部！！！！
            For intLoop = 0 To intKisetuMax - 1
                If gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(intLoop).blnSEL = True Then
                    intD = intD + 1
                    .mintKISETU_Free_MAX = intD + 1
                    ReDim Preserve .mudtKISETU_SET(intD)
                    .mudtKISETU_SET(intD) = gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(intLoop).intCd
                End If
            Next
        End With


    End Sub

    '*****************************************************************************************

    Private Sub subプリント実行処理()

    End Sub

    ''' <summary>
    ''' Serialized shape of the definition file. XmlSerializer writes each public String field as an
    ''' element of the same name, so a renamed field reads back as Nothing from an existing file.
    ''' Each field is one comma-separated line that subXml_to_項目Data consumes by position, except
    ''' Xml名称, which only names the columns.
    ''' </summary>
    Public Structure XmlData
        Public Xml名称 As String
        Public Xmlタイトル As String
        Public Xml店舗 As String
        Public Xml年月 As String
        Public Xml日付 As String
        Public Xml大分類 As String
        Public Xml分類 As String
        Public Xml部門 As String
        Public Xml仕入先 As String
        Public Xmlメーカー As String
        Public Xml商品 As String
        Public Xml得意先 As String
        Public Xml担当者 As String
        Public Xmlクラス As String
        Public Xml委託 As String
        Public Xmlレポート As String
        Public Xmlレジ As String
        Public Xml品番 As String
        Public Xmlカラー As String
        Public Xmlサイズ As String
        Public Xml季節 As String
        Public Xml年月日 As String
        Public Xml年月日２ As String
        Public Xml年月日３ As String
        Public Xml年月日４ As String
        Public Xmlチェック1 As String
        Public Xmlチェック2 As String
        Public Xmlラジオ1 As String
        Public Xmlラジオ2 As String
        Public Xmlラジオ3 As String
        Public Xml帳票ヘッダーA As String
        Public Xml帳票ヘッダーB As String
        Public Xml帳票ヘッダーC As String
        Public Xml帳票ヘッダーD As String
        Public Xmlプリンター As String
    End Structure

End Class
