' *********************************************************************************
' 　機能：共通変数  [ＳＫ５０３１]
' *********************************************************************************

''' <summary>
''' The globals the forms share: helper objects, the connection, the name caches, the screen
''' definition tables and the copies of the initial settings.
''' </summary>
Public Module mdlSK5031
    ''' <summary>
    ''' Fixed program id; mFrmRptPrint puts it in front of プレビュー in the preview window's title.
    ''' </summary>
    Public Const gstrPGMID As String = "SK5031"
    Public gstrVER As String
    Public gstrAPL_PATH As String
    Public gHeaderTitle As String = ""
    ''' <summary>
    ''' The printer from the screen definition; mFrmRptPrint trims it and, when that leaves it
    ''' blank, prints on gstrIniプリンター instead.
    ''' </summary>
    Public gstrPrinterNm As String = ""
    ''' <summary>1 preview, 2 print, 3 PDF export (mFrmRptPrint).</summary>
    Public gintPrintType As Integer

    'クラスモジュール
    Public gobjCommDB As New clsCommDB.clsCommDB
    Public gobjTenpo As New clsTENPO.clsTENPO
    Public gobjBUMON As New clsBUMON.clsBUMON
    Public gobjTanto As New clsTANTO.clsTANTO
    Public gobjMaker As New clsMAKER.clsMAKER
    Public gobjSyohn As New clsSYOHN.clsSYOHN
    Public gobjHinban As New clsHINBAN.clsHINBAN
    Public gobjSname As New clsSNAME.clsSNAME
    Public gobjSiire As New clsSIIRE.clsSIIRE
    Public gobjSystm As New clsSYSTM.clsSYSTM
    Public gFrmMs_Get As New clsMs_Get.clsMs_Get

    'フォーム
    Public gFrmプリント範囲 As New Frmプリント範囲.Frmプリント範囲
    Public gFrm集計明細 As New Frm集計明細.Frm集計明細
    Public gFrmモニター明細 As New Frmモニター明細.Frmモニター明細
    Public gFrm履歴表示 As New FrmSK5031_履歴表示

    ''' <summary>
    ''' A single Npgsql connection shared by the whole program; a new NpgsqlConnection starts
    ''' closed, so it has to be opened before any query runs on it.
    ''' </summary>
    Public mcnnMate As New Npgsql.NpgsqlConnection

    'データテーブル
    Public gdtbMain As New DataTable
    Public gdtbTenpo As New DataTable
    Public gdtbSiire As New DataTable
    Public gdtbColor As New DataTable
    Public gdtbSize As New DataTable

    '画面定義
    Public gudt項目Data(30) As cls共通処理.udt項目Data
    ''' <summary>
    ''' Like gudt項目Data above, these arrays are declared with upper bound 30, so each has indexes 0
    ''' through 30.
    ''' </summary>
    Public gudtチェックボックス項目Data(30) As cls共通処理.udtチェック項目Data
    Public gudtラジオボックス項目Data(30) As cls共通処理.udtチェック項目Data
    Public gudt帳票ヘッダー項目Data(30) As cls共通処理.udt帳票ヘッダー項目Data
    Public gudtCommandData(30) As cls共通処理.udtCommandData

    'キー色
    Public gcolB表示 As Color = Color.LightSkyBlue
    ''' <summary>
    ''' Each kind of output (表示, 即印字, ＰＤＦ, ＣＳＶ) has a B and an F colour; every F colour here is
    ''' Black.
    ''' </summary>
    Public gcolF表示 As Color = Color.Black
    Public gcolB即印字 As Color = Color.LightGreen
    Public gcolF即印字 As Color = Color.Black
    Public gcolBＰＤＦ As Color = Color.Khaki
    Public gcolFＰＤＦ As Color = Color.Black
    Public gcolBＣＳＶ As Color = Color.Wheat
    Public gcolFＣＳＶ As Color = Color.Black

    '初期設定
    Public gintIni会社, gintIni店舗, gintIni端末, gintIni複数起動, gintIniCSV_READ_Last, gintIniCSV_WRITE_Last As Integer
    Public gintIni端末Level, gintIni担当Level, gintIniメンテMode, gintIniSuperPassWord, gintIniPrintNo As Integer
    Public gintIni検索, gintIni処理店舗, gintIni週開始曜日, gintIni下代表示 As Integer
    Public glngIni担当者 As Long
    Public gblnIni実行chk As Boolean
    Public gstrIni名称, gstrIni端末名称, gstrIniオラクル, gstrIniCSV_READ_PATH, gstrIniCSV_READ_PATHLast As String
    Public gstrIniCSV_WRITE_PATH, gstrIniCSV_WRITE_PATHLast, gstrIniEXCEL_PATH, gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH, gstrIniLOG, gstrIniプリンター As String

    Public gintSTART_Date, gintSTART_Time As Integer
    Public gintSyohnTenpoLock, gintSENMON, gintColor_Select, gintSize_Select As Integer
    Public gint期首, gint締日, gint処理タイプ As Integer
    Public gintRbnFlag1, gintRbnFlag2, gintRbnFlag3, gintRbnFlag4 As Integer
    Public gintRbn1_Type, gintRbn2_Type, gintRbn3_Type As Integer
End Module
