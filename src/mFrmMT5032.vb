' Drives a product stock-history inquiry from a hidden host form. On Load it opens or adopts the
' database connection, hands that connection and the common DB object to every global lookup
' helper and child dialog, copies settings into globals, reads or creates the screen-definition
' XML and splits its comma records into the global item, check, radio and header arrays. On Shown
' it configures the range dialog gFrmプリント範囲, subscribes to its events and shows it modally, so all
' later work happens in those handlers. F12 validates the input, then runs up to five queries
' through the summary and slip-detail dialogs, turns each result row into a row of gdtbMain, sorts
' that table, computes a running stock quantity and opens the history view. State is shared
' through globals such as gdtbMain, gudt項目Data, gblnChk1_1 to gblnChk1_4 and gintRbn1_Type, which
' must be filled in that order.
Option Explicit On

Imports System
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports System.Text


''' <summary>
''' Host form for the inquiry. It never builds a query UI of its own; every user action arrives
''' through the gFrmプリント範囲 events subscribed in the Shown handler.
''' </summary>
Public Class mFrmMT5032

	''' <summary>
	''' True only when Load opened the connection itself. FormClosed closes the connection only in
	''' that case, so a connection that was already open when the form loaded stays open.
	''' </summary>
	Dim mblnDBOpen As Boolean

#Region "フィールド"

	''' <summary>
	''' Relative to the startup path. Application.StartupPath has no trailing separator, so the
	''' leading backslash is needed for the concatenation in subXml_画面定義_Read.
	''' </summary>
	Dim mstr画面定義_File As String = "\INI\MT5032_商品履歴問合せ.xml"  '画面定義Fileハードコーディング
	''' <summary>
	''' Set once in subXml_画面定義_Read. subXML_NoFile reuses it as the target when it writes the
	''' default definition, so the read step must run first.
	''' </summary>
	Dim mstrXml画面定義_File As String  '画面定義WORKING File名

	''' <summary>
	''' The same encoding is used to read and to write the definition file, so a file written by
	''' subXML_NoFile reads back unchanged.
	''' </summary>
	Dim Shift_JIS As Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

	''' <summary>
	''' Replaced wholesale by a successful deserialize, or filled field by field in subXML_NoFile.
	''' The Shown handler later reads its printer name for the header.
	''' </summary>
	Public mXml画面定義 As New XmlData
	''' <summary>
	''' One serializer for the XmlData structure, shared by the read and write paths.
	''' </summary>
	Dim serializer As New XmlSerializer(GetType(XmlData))


#End Region

#Region "モジュール変数"

	''' <summary>
	''' Row count of gdtbMain after a fetch, or 0 after a failed one. The F12 branch of
	''' gFrmプリント範囲_Out tests it once subデータ取得処理 returns.
	''' </summary>
	Dim mdecRec_Cnt As Decimal = 0
	Dim mdecRec_Cnt_M As Decimal = 0
	Dim mdecRec_Cnt_T As Decimal = 0
	Dim mTxtBox As NnsTextBox.NnsTextBox
	Dim mintTag As Integer

	''' <summary>
	''' Holds Command() output. Load must set it before subXml_画面定義_Read, because subXml_to_項目Data
	''' splits it into gudtCommandData.
	''' </summary>
	Dim mstrCommand As String

#End Region

#Region "フォーム起動処理"
	''' <summary>
	''' Writes the current staff number, staff level and last CSV write path back into the settings
	''' object before psb共通終了 runs. It then closes the connection if this form opened it, and sets
	''' the shared helpers and child dialogs to Nothing.
	''' </summary>
	Private Sub mFrmMT5032_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed

		'共通終了
		gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
		' Format with "00000" zero-pads, so staff 42 is stored as "00042"; the level format "0"
		' gives at least one digit.
		gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
		gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast
		gobjCommDB.psb共通終了()
		' A connection that was already open at Load time, where mblnDBOpen is False, is left open
		' for its owner.
		If mblnDBOpen = True Then
			gobjCommDB.mcnnMate.Close()
		End If
		' After these lines every global helper is Nothing. That is why the Shown handler and
		' gFrmプリント範囲_Lost check gFrmプリント範囲 before they use it.
		gobjCommDB = Nothing

		gobjTenpo = Nothing
		gobjBUMON = Nothing
		gobjTanto = Nothing

		gobjMaker = Nothing
		gobjSystm = Nothing
		gobjHinban = Nothing
		gobjSname = Nothing
		gobjSiire = Nothing
		gobjKmf = Nothing

		gFrmMs_Get = Nothing

		gFrm集計明細 = Nothing
		gFrmモニター明細 = Nothing

		gFrmプリント範囲 = Nothing

	End Sub

	''' <summary>
	''' Runs the start-up in a fixed order: version and path, common start, DB connection, wiring
	''' the connection into the helpers, settings, special values from the name master, command
	''' line, screen definition, fiscal settings, then the in-memory tables. A failed common start
	''' or DB open ends the process at once with End, so FormClosed does not run for it.
	''' </summary>
	Private Sub mFrmMT5032_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

		' The version string comes from the assembly's product version and is shown later in
		' header slot 2.
		gstrVER = "Ver." & Me.ProductVersion
		gstrAPL_PATH = Application.StartupPath
		gobjCommDB.mstrPATH = gstrAPL_PATH

		'開始メッセージ等
		If gobjCommDB.pfc共通開始() = False Then
			' End stops the whole process here, before any connection or helper is set up.
			MsgBox("プログラム開始できませんでした。強制終了いたします。")
			End 'プログラムエンド
		End If

		'ＤＢオープン
		If mcnnMate.State = ConnectionState.Closed Then
			'DB親接続チェック
			If gobjCommDB.pfcDBOpen() = False Then
				MsgBox("データベースに接続できませんでした。強制終了いたします。")
				End 'プログラムエンド
			End If
			' When the module connection is closed, the common DB object opens its own connection
			' and this form adopts it, marking itself as owner. Otherwise the already open module
			' connection is pushed into the common DB object, and mblnDBOpen stays False so
			' FormClosed leaves it open.
			mcnnMate = gobjCommDB.mcnnMate
			mblnDBOpen = True
		Else
			gobjCommDB.mcnnMate = mcnnMate
			mblnDBOpen = False
		End If

		'共通項目初期化
		gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
		' Every lookup helper and the three child dialogs share the single connection chosen
		' above. This wiring must come before any lookup call, including the name-master reads
		' further down in Load.
		gobjBUMON.mcnnMate = gobjCommDB.mcnnMate
		gobjTanto.mcnnMate = gobjCommDB.mcnnMate

		gobjMaker.mcnnMate = gobjCommDB.mcnnMate
		gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
		gobjHinban.mcnnMate = gobjCommDB.mcnnMate

		gobjSname.mcnnMate = gobjCommDB.mcnnMate
		gobjSiire.mcnnMate = gobjCommDB.mcnnMate
		gobjKmf.mcnnMate = gobjCommDB.mcnnMate

		gobjSystm.mcnnMate = gobjCommDB.mcnnMate

		gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate

		gFrm集計明細.gcnnMate = gobjCommDB.mcnnMate
		gFrmモニター明細.gcnnMate = gobjCommDB.mcnnMate
		gFrmプリント範囲.mcnnMate = gobjCommDB.mcnnMate

		'共通処理-DB
		gobjTenpo.mobjcommDB = gobjCommDB
		' Each helper also gets the common DB object, which gives it the message and settings
		' services used elsewhere, such as FncGET_MSG.
		gobjHinban.mobjcommDB = gobjCommDB
		gobjTanto.mobjcommDB = gobjCommDB

		gobjMaker.mobjcommDB = gobjCommDB
		gobjSystm.mobjcommDB = gobjCommDB

		gobjSyohn.mobjcommDB = gobjCommDB
		gobjHinban.mobjcommDB = gobjCommDB
		gobjSname.mobjcommDB = gobjCommDB
		gobjSiire.mobjcommDB = gobjCommDB
		gobjKmf.mobjcommDB = gobjCommDB

		gFrmプリント範囲.gobjCommDB = gobjCommDB

		'開始日時取得
		gobjCommDB.pfcGetSysdate()
		' The DB system date and time become the program's start stamp, taken from the common DB
		' object after pfcGetSysdate.
		gintSTART_Date = gobjCommDB.mintSYSDATE
		gintSTART_Time = gobjCommDB.mintSYSDATE_Time

		'初期値セット----------------------------------------------------------------
		gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
		' Settings values are copied into globals once. FormClosed writes back only the staff
		' number, staff level and last CSV write path.
		gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
		gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
		gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
		gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
		glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
		gintInt複数起動 = gobjCommDB.Xml初期設定.Xml複数起動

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
		gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level
		gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode

		gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック
		gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
		gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
		gintIni検索 = gobjCommDB.Xml初期設定.Xml検索
		gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
		gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
		gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日
		gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示

		'初期値セット**************************************************************

		'仕入ロック
		gintSyohnTenpoLock = 0
		' Reads name-master entry company/999/40. Its VALUE1 becomes the lock flag only when the
		' lookup succeeds; otherwise the 0 set just above remains. Convert.ToInt32 rounds a
		' decimal to the nearest even integer, so 1.5 gives 2.
		With gobjSname
			.mudtSNAME(0).mintKAISYA = gintIni会社
			.mudtSNAME(0).mintMAIN = 999
			.mudtSNAME(0).mlngSUB = 40
			If .fncその他名_get() = True Then
				gintSyohnTenpoLock = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
			End If
		End With
		' The same lock value is copied into the product helper.
		gobjSyohn.mintSyohnTenpoLock = gintSyohnTenpoLock

		' These are reset first so that a failed lookup below leaves each one at 0.
		gintSENMON = 0
		gintColor_Select = 0
		gintSize_Select = 0

		With gobjSname
			.mudtSNAME(0).mintKAISYA = gintIni会社
			.mudtSNAME(0).mintMAIN = 999
			.mudtSNAME(0).mlngSUB = 49
			If .fncその他名_get() = True Then
				gintColor_Select = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
			End If
		End With

		With gobjSname
			.mudtSNAME(0).mintKAISYA = gintIni会社
			.mudtSNAME(0).mintMAIN = 999
			.mudtSNAME(0).mlngSUB = 50
			If .fncその他名_get() = True Then
				gintSize_Select = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
			End If
		End With

		' Entry 52 sets gintSENMON. A value of 1 makes sub履歴表示 show the maker line, the product
		' attribute text and the price labels.
		With gobjSname
			.mudtSNAME(0).mintKAISYA = gintIni会社
			.mudtSNAME(0).mintMAIN = 999
			.mudtSNAME(0).mlngSUB = 52
			If .fncその他名_get() = True Then
				gintSENMON = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
			End If
		End With

		' Command() returns the command-line text after the program name as one string. It is
		' split later, in subXml_to_項目Data.
		mstrCommand = Command()

		'XML画面定義_READ------------------------------------------------------------

		subXml_画面定義_Read()

		'期首、締め日取得
		With gobjSystm
			' The record is cleared and keyed by company before the fetch. The return value of
			' fncシステム_get is not checked, so 期首 and 締日 take whatever the record holds after the
			' call.
			.subシステム_Clear_All()
			.mudtSYSTM(0).mintKAISYA = gintIni会社
			.fncシステム_get()
			gint期首 = .mudtSYSTM(0).mintHAJIME
			gint締日 = .mudtSYSTM(0).mintSIME
		End With

		' Defines the columns of gdtbMain. Adding a column whose name already exists throws, so
		' this must run only once per table instance.
		subMainDataTable_Set()

		' The store and supplier names are loaded once into keyed tables. Each converted row in
		' subRowData_Syori then gets its names from memory instead of the database.
		subGetTenpoNM()
		subGetSiireNM()

	End Sub

#End Region

#Region "フォームイベント"
	''' <summary>
	''' Wires the dialog events, hands over the definition arrays, builds the header and footer,
	''' sets the default choices and shows gFrmプリント範囲 modally. When that dialog returns, this form
	''' closes, so the program runs exactly as long as the dialog does.
	''' </summary>
	Private Sub FrmMT5032_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

		' Mono raises Shown even for a form closed during Load.
		If gFrmプリント範囲 Is Nothing Then Exit Sub

		With gFrmプリント範囲
			' The handlers are added each time Shown runs. The form shows once, so each event gets
			' one subscriber.
			AddHandler .Frmプリント範囲_ShownGo, AddressOf gFrmプリント範囲_ShownGo
			AddHandler .Frmプリント範囲_Disp_New_Go, AddressOf gFrmプリント範囲_Disp_New_Go
			AddHandler .Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out           'ファンクション処理をコール
			AddHandler .Frmプリント範囲_TxtIn, AddressOf gFrmプリント範囲_TxtIn
			AddHandler .Frmプリント範囲_Lost, AddressOf gFrmプリント範囲_Lost         'Textからフォーカスが移動する時に発生

			AddHandler .Frmプリント範囲_Got, AddressOf gFrmプリント範囲_Got

			AddHandler .Frmプリント範囲_Txtchg, AddressOf gFrmプリント範囲_TxtChg     'Textの内容が変わった事を通知する

			AddHandler .Frmプリント範囲_Rbn1Chg, AddressOf gFrmプリント範囲_Rbn1Chg   'ラジオボタン
			AddHandler .Frmプリント範囲_Rbn2Chg, AddressOf gFrmプリント範囲_Rbn2Chg
			AddHandler .Frmプリント範囲_Rbn3Chg, AddressOf gFrmプリント範囲_Rbn3Chg

			AddHandler .Frmプリント範囲_Chk1Chg, AddressOf gFrmプリント範囲_Chk1Chg   'チェックボタン
			AddHandler .Frmプリント範囲_Chk2chg, AddressOf gFrmプリント範囲_Chk2Chg

			' The dialog receives the same relative definition path that this form uses.
			.mstr画面定義_File = mstr画面定義_File

			' The four definition arrays were filled by subXml_to_項目Data during Load and are
			' handed to the dialog here.
			ReDim .gudtCommandData(UBound(gudtCommandData) + 1)
			.gudtCommandData = gudtCommandData

			ReDim .gudtチェックボックス項目Data(UBound(gudtチェックボックス項目Data) + 1)
			.gudtチェックボックス項目Data = gudtチェックボックス項目Data

			ReDim .gudtラジオボックス項目Data(UBound(gudtラジオボックス項目Data) + 1)
			.gudtラジオボックス項目Data = gudtラジオボックス項目Data

			ReDim .gudt項目Data(UBound(gudt項目Data) + 1)
			.gudt項目Data = gudt項目Data

			' The title record's Memo1 field, with trailing spaces removed, becomes the header
			' title. The window caption is the program ID plus that title with every full-width
			' and half-width space removed, so "商品 履歴" becomes "商品履歴".
			gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd
			.Text = gstrPGMID & Replace(Replace(gHeaderTitle, "　", ""), " ", "")

			'ヘッダーセット
			'ヘッダーパラーメーター設定実行
			.CntHP.mcntHP_Init()
			' Header slots 0 to 8 hold title, company name, version and three label/value pairs.
			' Slot 11 is set only when the definition names a printer.
			.CntHP.mcntHP_NAME(0) = gHeaderTitle
			.CntHP.mcntHP_NAME(1) = gstrIni名称
			.CntHP.mcntHP_NAME(2) = gstrVER
			' パラメーター表示欄で使用する配列にセット
			.CntHP.mcntHP_NAME(3) = "店舗番号:"
			' "####0" prints at least one digit with no padding, so store 7 shows as "7" and 0
			' shows as "0".
			.CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
			.CntHP.mcntHP_NAME(5) = "端末番号:"
			.CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
			.CntHP.mcntHP_NAME(7) = "担当者:"
			.CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")
			If Len(mXml画面定義.Xmlプリンター.Trim) > 0 Then
				.CntHP.mcntHP_NAME(11) = mXml画面定義.Xmlプリンター
			End If
			.CntHP.mcntHP_Disp()

			'フッダーセット
			.CntFP.mcntFP_Init()
			' Each F-key gets an enabled flag, a key label, a caption and colours. Slots 13 and 17
			' are the alternate F1 and F5 captions.
			.CntFP.mcntFPintF_FUNC(0) = True             'ファンクションボタン使用有り False= 使用なし
			.CntFP.mcntFPintF_FUNC(1) = True             'ファンクションボタン使用有り False= 使用なし
			'F1
			.CntFP.mcntFPstrL_NAME(1) = "F1"             'ファンクションボタン名称
			.CntFP.mcntFPstrB_NAME(1) = "終了"    'ファンクションボタン名称
			.CntFP.mcntFPcolBColor(1) = Color.LightCoral    'ファンクションボタン背景色
			.CntFP.mcntFPcolFColor(1) = Color.Black         'ファンクションボタン文字色
			'F3
			.CntFP.mcntFPintF_FUNC(3) = False            'ファンクションボタン使用有り False= 使用なし
			.CntFP.mcntFPstrL_NAME(3) = "F3"             'ファンクションボタン名称
			.CntFP.mcntFPstrB_NAME(3) = "中止"   'ファンクションボタン名称
			.CntFP.mcntFPcolBColor(3) = Color.LightPink     'ファンクションボタン背景色
			.CntFP.mcntFPcolFColor(3) = Color.Red           'ファンクションボタン文字色
			'F5
			.CntFP.mcntFPintF_FUNC(5) = True             'ファンクションボタン使用有り False= 使用なし
			.CntFP.mcntFPstrL_NAME(5) = "F5"             'ファンクションボタン名称
			.CntFP.mcntFPstrB_NAME(5) = "表示"           'ファンクションボタン名称
			.CntFP.mcntFPcolBColor(5) = gcolB表示        'ファンクションボタン背景色
			.CntFP.mcntFPcolFColor(5) = gcolF表示        'ファンクションボタン文字色
			'F6
			.CntFP.mcntFPintF_FUNC(6) = True             'ファンクションボタン使用有り False= 使用なし
			.CntFP.mcntFPstrL_NAME(6) = "F6"             'ファンクションボタン名称
			.CntFP.mcntFPstrB_NAME(6) = "即印字"         'ファンクションボタン名称
			.CntFP.mcntFPcolBColor(6) = gcolB即印字        'ファンクションボタン背景色
			.CntFP.mcntFPcolFColor(6) = gcolF即印字        'ファンクションボタン文字色
			'F7
			.CntFP.mcntFPintF_FUNC(7) = True             'ファンクションボタン使用有り False= 使用なし
			.CntFP.mcntFPstrL_NAME(7) = "F7"             'ファンクションボタン名称
			.CntFP.mcntFPstrB_NAME(7) = "ＰＤＦ"         'ファンクションボタン名称
			.CntFP.mcntFPcolBColor(7) = gcolBＰＤＦ      'ファンクションボタン背景色
			.CntFP.mcntFPcolFColor(7) = gcolFＰＤＦ      'ファンクションボタン文字色
			'F8
			.CntFP.mcntFPintF_FUNC(8) = True            'ファンクションボタン使用有り False= 使用なし
			.CntFP.mcntFPstrL_NAME(8) = "F8"            'ファンクションボタン名称
			.CntFP.mcntFPstrB_NAME(8) = "ＣＳＶ"         'ファンクションボタン名称
			.CntFP.mcntFPcolBColor(8) = gcolBＣＳＶ     'ファンクションボタン背景色
			.CntFP.mcntFPcolFColor(8) = gcolFＣＳＶ     'ファンクションボタン文字色

			'F12
			.CntFP.mcntFPintF_FUNC(12) = True            'ファンクションボタン使用有り False= 使用なし
			.CntFP.mcntFPstrL_NAME(12) = "F12"           'ファンクションボタン名称
			.CntFP.mcntFPstrB_NAME(12) = "実行"  'ファンクションボタン名称
			.CntFP.mcntFPcolBColor(12) = Color.White       'ファンクションボタン背景色
			.CntFP.mcntFPcolFColor(12) = Color.Black       'ファンクションボタン文字色
			'F11
			.CntFP.mcntFPintF_FUNC(11) = False             'ファンクションボタン使用有り False= 使用なし
			.CntFP.mcntFPstrL_NAME(11) = "F11"             'ファンクションボタン名称
			.CntFP.mcntFPstrB_NAME(11) = "商品検索"           'ファンクションボタン名称
			.CntFP.mcntFPcolBColor(11) = gcolBＣＳＶ     'ファンクションボタン背景色
			.CntFP.mcntFPcolFColor(11) = gcolFＣＳＶ     'ファンクションボタン文字色

			'F1,,ライト
			.CntFP.mcntFPintF_FUNC(13) = False
			.CntFP.mcntFPstrL_NAME(13) = "F1 "
			.CntFP.mcntFPstrB_NAME(13) = "担当者"
			.CntFP.mcntFPcolBColor(13) = Color.LightGray
			.CntFP.mcntFPcolFColor(13) = Color.Black
			'F5,,ライト
			.CntFP.mcntFPintF_FUNC(17) = False
			.CntFP.mcntFPstrL_NAME(17) = "F5 "
			.CntFP.mcntFPstrB_NAME(17) = "設定"
			.CntFP.mcntFPcolBColor(17) = Color.LightGray
			.CntFP.mcntFPcolFColor(17) = Color.Black

			' Copies the enabled flags for keys 1 to 24 into the dialog's Fkey array before the
			' first draw.
			For cnt As Integer = 1 To 24
				.Fkey(cnt) = .CntFP.mcntFPintF_FUNC(cnt)
			Next

			'初期画面描画
			.CntFP.cntsubFP_Disp(1)

			'処理モード終了時//////////////////////////////
			.mblnChk_Cancel = False
			.CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
			.CntHP.mcntHP_Disp()

			' These final key states override the footer flags: F5 to F8 are turned off, while
			' F11, F13 and F17 are turned on. subFkey_Function then applies them. gFrmプリント範囲_Out
			' acts on keys 1, 11, 12 and 17.
			.Fkey(1) = True
			.Fkey(3) = True
			.Fkey(5) = False
			.Fkey(6) = False
			.Fkey(7) = False
			.Fkey(8) = False
			.Fkey(11) = True
			.Fkey(12) = True
			.Fkey(13) = True
			.Fkey(17) = True

			.subFkey_Function()

			'レイアウト初期化-------------------------------------------------------
			'チェック初期値設定

			.gudtチェックボックス項目Data(1).mblnchkNm1_Chk = True
			.gudtチェックボックス項目Data(1).mblnchkNm2_Chk = True
			.gudtチェックボックス項目Data(1).mblnchkNm3_Chk = True
			.gudtチェックボックス項目Data(1).mblnchkNm4_Chk = True

			.gudtラジオボックス項目Data(1).mblnchkNm2_Chk = True

			' Must run after subXml_to_項目Data has filled gudtCommandData from the command line.
			subCommand_処理()

			' Blocks until the dialog closes. F-key and field events arrive meanwhile through the
			' handlers added above.
			.ShowDialog()

		End With

		' Mono does not close a disabled form.
		Me.Enabled = True
		Me.Close()

	End Sub

	''' <summary>
	''' Turns the first command-line field into gint処理タイプ. Val reads only a leading number, so "3x"
	''' gives 3, "x" gives 0, and an empty field also gives 0.
	''' </summary>
	Private Sub subCommand_処理()

		If gudtCommandData(1).mstrConnand = "" Then
			gint処理タイプ = 0
		Else
			gint処理タイプ = CInt(Val(gudtCommandData(1).mstrConnand))
		End If
	End Sub
#End Region

#Region "Xml画面定義_READ"
	''' <summary>
	''' Loads the definition file when it exists, or writes the built-in defaults when it does not,
	''' and in both cases fills the global arrays. A deserialize or parse error inside the Try shows
	''' message 90,90 and closes the form.
	''' </summary>
	Private Sub subXml_画面定義_Read()

		' The working path is the startup path plus the relative definition path.
		mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File

		If File.Exists(mstrXml画面定義_File) = True Then

			Dim XmlReader As New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)

			Try
				mXml画面定義 = _
					CType(serializer.Deserialize(XmlReader), XmlData)

				' The reader is closed before the records are parsed. subXml_to_項目Data is inside
				' the Try, so a malformed record is caught here too.
				XmlReader.Close()
				subXml_to_項目Data()

			Catch oExcept As Exception
				With gobjCommDB
					If .FncGET_MSG(90, 90) = True Then
						MsgBox(.mstrMsg_1)
					End If
				End With

				XmlReader.Close()

				' Closing during Load makes FormClosed set gFrmプリント範囲 to Nothing, and the Shown
				' handler returns early when it sees that.
				Me.Enabled = True
				Me.Close()

			End Try
		Else

			'WorkingFileがない場合
			subXML_NoFile()
			subXml_to_項目Data()

		End If


	End Sub

	''' <summary>
	''' Fills every definition field with a built-in comma record and saves the whole structure, so
	''' the next start reads the file instead. The Xml名称 record documents the item layout: field 0
	''' is a placeholder that is never read, fields 1 to 18 run Name through Memo2, and the trailing
	''' comma adds an empty last field.
	''' </summary>
	Private Sub subXML_NoFile()
		'画面定義Array格納

		'名称
		mXml画面定義.Xml名称 = _
		"Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ,ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ,Meno2             ,"
		'*項目データ初期値セット
		'項目必須文字*,空文字必須 :+,管理項目 @ *@+ ,項目ゼロ非表示 $,


		'タイトル
		mXml画面定義.Xmlタイトル = _
		"Dummy,           ,0001,000,0000,0000,0000,0000,0999,00000,0000,                      ,000000000,0000000000000,0000000000000,0000000000,00000000,商品履歴問合せ                                           ,                  ,"

		'店舗
		mXml画面定義.Xml店舗 = _
		"Dummy,店舗コード*:   ,0001,003,0220,0125,0001,0001,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"

		'年月
		mXml画面定義.Xml年月 = _
		"Dummy,対象年月*:     ,0001,000,0220,0185,0002,0001,0900,00000,0002,年月                  ,000000001,0000000000000,0000000999999,0000000008,00000000,年月を設定してください。                                   ,                  ,"

		'日付
		mXml画面定義.Xml日付 = _
		"Dummy,対象日付*:     ,0001,001,0220,0210,0003,0001,0900,00000,0002,日付                  ,000000001,0000000000000,0000088888888,0000000007,00000000,基準日付を設定してください。                                   ,                  ,"

		'大分類
		mXml画面定義.Xml大分類 = _
		"Dummy,大分類*:     ,0000,004,0220,0400,0000,0000,0007,00000,0000,大分類                ,000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ,                  ,"


		'分類
		mXml画面定義.Xml分類 = _
		"Dummy,分類*:         ,0000,005,0220,0286,0000,0000,0006,00000,0000,分類                  ,000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ,                  ,"

		'部門
		mXml画面定義.Xml部門 = _
		"Dummy,部門*:　　  　 ,0000,006,0220,0275,0000,0001,0005,00001,0000,部門                  ,000000000,0000000000000,0000000009999,0000000004,00000001,部門を設定してください。　０－９９９９                     ,                  ,"

		'仕入先
		mXml画面定義.Xml仕入先 = _
		"Dummy,仕入先*:     ,0000,007,0220,0386,0000,0000,0008,00001,0000,仕入先                ,000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ,                  ,"

		'メーカー
		mXml画面定義.Xmlメーカー = _
		"Dummy,ブランド*: ,0000,008,0220,0325,0000,0000,0009,00001,0000,メーカー              ,000000000,0000000000000,0000999999999,0000000009,00000001,ブランドを設定してください。　０－９９９９９９９９９       ,                  ,"

		'商品
		mXml画面定義.Xml商品 = _
		"Dummy,商品 :         ,0001,010,0220,0275,0004,0001,0101,00001,0000,商品　　              ,000000000,0000000000000,0999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ,                  ,"

		'得意先
		mXml画面定義.Xml得意先 = _
		"Dummy,得意先 :     ,0000,012,0220,0554,0000,0000,0022,00001,0000,得意先　              ,000000001,0000000000000,0999999999999,0000000013,00000001,得意先を設定してください。　０－９９９９９９９９９         ,                  ,"

		'担当者
		mXml画面定義.Xml担当者 = _
		"Dummy,担当者 :   　,0000,011,0220,0234,0000,0000,0014,00001,0000,担当者　　            ,000000001,0000000000000,0000000099999,0000000005,00000001,担当者を設定してください。　０－９９９９９９９９９         ,                  ,"


		'クラス
		mXml画面定義.Xmlクラス = _
		"Dummy,クラス :   　,0000,009,0220,0498,0000,0000,0023,00001,0000,クラス　　            ,000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ,                  ,"

		'委託
		mXml画面定義.Xml委託 = _
		"Dummy,委託   :     　,0000,019,0220,0390,0000,0000,0999,00001,0000,委託　　　            ,000000001,0000000000000,0000000000009,0000000001,00000001,委託を設定してください。　０－９  　　               　　　,                  ,"

		'レポート
		mXml画面定義.Xmlレポート = _
		"Dummy,レポート : ,0000,015,0220,0582,0000,0000,0999,00001,0000,レポート　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レポート番号を設定してください。　０－９９９９  　　       ,                  ,"

		'レジ
		mXml画面定義.Xmlレジ = _
		"Dummy,レジ番号 :     ,0000,020,0220,0430,0000,0000,0999,00001,0000,レジ番号　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レジ番号を設定してください。　０－９９９９  　　      　　 ,                  ,"

		'品番
		mXml画面定義.Xml品番 = _
		"Dummy,品番-: 　　　　,0000,021,0220,0375,0000,0000,0030,00001,0000,品番番号　            ,000000000,           ,zzzzzzzzzzzzzzz,0000000015,00000001,品番を設定してください。　　　　　　　　　　　　     　　  ,                  ,"
		'カラー
		mXml画面定義.Xmlカラー = _
		"Dummy,カラー*: 　　,0000,021,0220,0425,0000,0000,1308,00001,0000,カラー　　            ,000000001,0000000000000,0000000000999,0000000003,00000001,カラー番号を設定してください。　　　　　　　　　　　　     ,                  ,"
		'サイズ
		mXml画面定義.Xmlサイズ = _
		"Dummy,サイズ*: 　　,0000,021,0220,0475,0000,0000,1306,00001,0000,サイズ                ,000000001,0000000000000,0000000000099,0000000003,00000001,サイズ番号を設定してください。　　　　　　　　　　　　     ,                  ,"
		'季節
		mXml画面定義.Xml季節 = _
		"Dummy,シーズン : 　　,0000,021,0220,0340,0000,0000,1303,00001,0000,シーズン              ,000000001,0000000000000,0000000000009,0000000001,00000001,シーズン番号を設定してください。　　　　　　　　　　　　   ,                  ,"


		'年月日
		mXml画面定義.Xml年月日 = _
		"Dummy,  仕入期間 : ,0000,001,0220,0308,0000,0000,0900,00001,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,仕入期間を設定してください。                                 ,                  ,"
		'年月日2
		mXml画面定義.Xml年月日２ = _
		"Dummy,年月日２ : ,0000,001,0220,0436,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
		'年月日3
		mXml画面定義.Xml年月日３ = _
		"Dummy,年月日３ : ,0000,001,0220,0486,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
		'年月日4
		mXml画面定義.Xml年月日４ = _
		"Dummy,年月日４ : ,0000,001,0220,0536,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"

		' Check records use one layout: flag, group caption, X, Y, width and height in fields 1 to
		' 6, then six groups of flag, X, Y and label in fields 7 to 30. In check record 1 the
		' group sits at 220,400 with size 720x62, and its first box has flag 1 at 152,24 with
		' label 仕入.
		mXml画面定義.Xmlチェック1 = _
		"Dummy,1,履歴対象　　,220,400,720,062,1,152,024,仕入　　,1,302,024,移動　　,1,452,024,売上  ,1,600,024,棚卸,0,588,024,box5    ,0,588,024,box6    ,"
		mXml画面定義.Xmlチェック2 = _
		"Dummy,0,０を印字する,220,500,590,062,1,152,024,数量０を印字する,0,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"

		' Radio records use the check layout. The parser never reads field 0, so the leading
		' character of the record does not change the parsing.
		mXml画面定義.Xmlラジオ1 = _
		"　Dummy,1,売上明細　　,220,480,450,062,1,152,024,日明細  ,1,302,024,日合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"
		mXml画面定義.Xmlラジオ2 = _
		"　Dummy,0,期間指定    ,220,114,220,300,1,060,040,日 次   ,1,060,080,週      ,1,060,120,月　次  ,1,060,160,４半期  ,1,060,200,年　次  ,1,060,240,期間指定,"
		mXml画面定義.Xmlラジオ3 = _
		"　Dummy,0,期間指定    ,220,114,220,300,1,060,040,日 次   ,1,060,080,週      ,1,060,120,月　次  ,1,060,160,４半期  ,1,060,200,年　次  ,1,060,240,期間指定,"

		' Header records are read at fields 1 to 30, so each must split into at least 31 fields; a
		' shorter one makes the parser throw. sub履歴表示 uses field 1 of header B as the price
		' caption.
		mXml画面定義.Xml帳票ヘッダーA = _
		"Dummy,日付,区分名称,伝票,店舗,(名称),ＪＡＮ,商品名称,仕入,移動,売上,ロス,在庫,備考,,,,,,,,,,,,,,,,,,,"
		mXml画面定義.Xml帳票ヘッダーB = _
		"Dummy,上代/下代,        ,         ,        ,        ,      ,      ,        ,        ,      ,      ,        ,        ,      ,      ,,,,,,,,,,,,,,,,,"
		mXml画面定義.Xml帳票ヘッダーC = _
		"Dummy,部門,部門名称,売上点数,売上金額,構成比,前年比,売上点数,売上金額,構成比,前年比,売上点数,売上金額,構成比,前年比,,,,,,,,,,,,,,,,,,"
		mXml画面定義.Xml帳票ヘッダーD = _
		"Dummy,ｱｲﾃﾑ,ｱｲﾃﾑ名称,ﾌﾞﾗﾝﾄﾞ,ﾌﾞﾗﾝﾄﾞ名称,分類小計,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"

		'プリンター
		mXml画面定義.Xmlプリンター = _
		""

		'Xml画面定義-----------------------------------------------------------

		Dim XMLWriter As New System.IO.StreamWriter( _
			mstrXml画面定義_File, False, Shift_JIS)

		' The second StreamWriter argument, False, overwrites any existing file. The serializer
		' writes every field of the structure as an element.
		serializer.Serialize(XMLWriter, mXml画面定義)

		XMLWriter.Close()

	End Sub

	''' <summary>
	''' Parses each definition string with Split on commas into a fixed slot of gudt項目Data, from 0
	''' for the title to 23 for date 4. Other code depends on these slots: 1 store, 3 date, 6
	''' department, 9 product, 16 品番, and so on. Reordering them would break sub集計明細_共通項目作成 and
	''' sub履歴表示.
	''' </summary>
	Private Sub subXml_to_項目Data()

		'メニュー初期項目定義
		Dim strData() = Split(mXml画面定義.Xmlタイトル, ",")
		gudt項目Data(0).mintHome = 14
		'各項目定義変換処理
		sub各項目定義変換処理(strData, 0)

		strData = Split(mXml画面定義.Xml店舗, ",")
		sub各項目定義変換処理(strData, 1)

		strData = Split(mXml画面定義.Xml年月, ",")
		sub各項目定義変換処理(strData, 2)
		strData = Split(mXml画面定義.Xml日付, ",")
		sub各項目定義変換処理(strData, 3)

		strData = Split(mXml画面定義.Xml大分類, ",")
		sub各項目定義変換処理(strData, 4)
		strData = Split(mXml画面定義.Xml分類, ",")
		sub各項目定義変換処理(strData, 5)
		strData = Split(mXml画面定義.Xml部門, ",")
		sub各項目定義変換処理(strData, 6)
		strData = Split(mXml画面定義.Xml仕入先, ",")
		sub各項目定義変換処理(strData, 7)
		strData = Split(mXml画面定義.Xmlメーカー, ",")
		sub各項目定義変換処理(strData, 8)
		strData = Split(mXml画面定義.Xml商品, ",")
		sub各項目定義変換処理(strData, 9)
		strData = Split(mXml画面定義.Xml得意先, ",")
		sub各項目定義変換処理(strData, 10)
		strData = Split(mXml画面定義.Xml担当者, ",")
		sub各項目定義変換処理(strData, 11)
		strData = Split(mXml画面定義.Xmlクラス, ",")
		sub各項目定義変換処理(strData, 12)
		strData = Split(mXml画面定義.Xml委託, ",")
		sub各項目定義変換処理(strData, 13)
		strData = Split(mXml画面定義.Xmlレポート, ",")
		sub各項目定義変換処理(strData, 14)
		strData = Split(mXml画面定義.Xmlレジ, ",")
		sub各項目定義変換処理(strData, 15)
		strData = Split(mXml画面定義.Xml品番, ",")
		sub各項目定義変換処理(strData, 16)
		strData = Split(mXml画面定義.Xmlカラー, ",")
		sub各項目定義変換処理(strData, 17)
		strData = Split(mXml画面定義.Xmlサイズ, ",")
		sub各項目定義変換処理(strData, 18)
		strData = Split(mXml画面定義.Xml季節, ",")
		sub各項目定義変換処理(strData, 19)
		strData = Split(mXml画面定義.Xml年月日, ",")
		sub各項目定義変換処理(strData, 20)

		strData = Split(mXml画面定義.Xml年月日２, ",")
		sub各項目定義変換処理(strData, 21)
		strData = Split(mXml画面定義.Xml年月日３, ",")
		sub各項目定義変換処理(strData, 22)
		strData = Split(mXml画面定義.Xml年月日４, ",")
		sub各項目定義変換処理(strData, 23)

		'チェックボタン初期------------------------------------------------------
		'12.チェックボタン

		strData = Split(mXml画面定義.Xmlチェック1, ",")
		' Check groups go to slots 1 and 2 and radio groups to slots 1 to 3. Slot 0 of each array
		' is not filled here.
		subチェックボックス定義変換処理(strData, 1)
		strData = Split(mXml画面定義.Xmlチェック2, ",")
		subチェックボックス定義変換処理(strData, 2)

		'ラジオボタン------------------------------------------------------
		strData = Split(mXml画面定義.Xmlラジオ1, ",")
		subラジオボックス定義変換処理(strData, 1)
		strData = Split(mXml画面定義.Xmlラジオ2, ",")
		subラジオボックス定義変換処理(strData, 2)
		strData = Split(mXml画面定義.Xmlラジオ3, ",")
		subラジオボックス定義変換処理(strData, 3)

		'帳票ヘッダー項目Data設定
		strData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
		' Header records A to D go to slots 1 to 4.
		sub帳票ヘッダー項目定義変換処理(strData, 1)
		strData = Split(mXml画面定義.Xml帳票ヘッダーB, ",")
		sub帳票ヘッダー項目定義変換処理(strData, 2)
		strData = Split(mXml画面定義.Xml帳票ヘッダーC, ",")
		sub帳票ヘッダー項目定義変換処理(strData, 3)
		strData = Split(mXml画面定義.Xml帳票ヘッダーD, ",")
		sub帳票ヘッダー項目定義変換処理(strData, 4)

		' The printer name is copied to a global.
		gstrPrinterNm = mXml画面定義.Xmlプリンター

		'Command分解

		strData = Split(mstrCommand, ",")
		subＣｏｍｍａｎｄ項目定義変換処理(strData)

	End Sub

	''' <summary>
	''' Copies one check record into its slot using implicit conversions. The flag text "1" becomes
	''' True and "0" becomes False, "062" becomes 62, and a non-numeric value in a numeric field
	''' throws.
	''' </summary>
	Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
		With gudtチェックボックス項目Data(intI)

			.mintFlag = strData(1)    '項目属性ボックス
			.mstrGbxNm = strData(2)
			.mintLocationX = strData(3)
			.mintLocationY = strData(4)
			.mintSizeWidth = strData(5)
			.mintSizeHeight = strData(6)    '項目の長さ

			.mblnchkNm1Flag = strData(7)
			.mintchkNm1_X = strData(8)
			.mintchkNm1_Y = strData(9)
			.mstrchkNm1 = strData(10)

			.mblnchkNm2Flag = strData(11)
			.mintchkNm2_X = strData(12)
			.mintchkNm2_Y = strData(13)
			.mstrchkNm2 = strData(14)

			.mblnchkNm3Flag = strData(15)
			.mintchkNm3_X = strData(16)
			.mintchkNm3_Y = strData(17)
			.mstrchkNm3 = strData(18)

			.mblnchkNm4Flag = strData(19)
			.mintchkNm4_X = strData(20)
			.mintchkNm4_Y = strData(21)
			.mstrchkNm4 = strData(22)

			.mblnchkNm5Flag = strData(23)
			.mintchkNm5_X = strData(24)
			.mintchkNm5_Y = strData(25)
			.mstrchkNm5 = strData(26)

			.mblnchkNm6Flag = strData(27)
			.mintchkNm6_X = strData(28)
			.mintchkNm6_Y = strData(29)
			.mstrchkNm6 = strData(30)

		End With
	End Sub

	''' <summary>
	''' Same field layout and conversions as the check-box version, but writing into the radio-group
	''' array.
	''' </summary>
	Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)

		With gudtラジオボックス項目Data(intI)

			.mintFlag = strData(1)    '項目属性 1; Group 0 radio       ラジオボックス
			.mstrGbxNm = strData(2)                         '無い時に使用するデフォルト名称
			.mintLocationX = strData(3)   '名称表示位置
			.mintLocationY = strData(4)   'ＹY
			.mintSizeWidth = strData(5)   'Ｗサイズ
			.mintSizeHeight = strData(6)    '項目の長さ

			.mblnchkNm1Flag = strData(7)
			.mintchkNm1_X = strData(8)
			.mintchkNm1_Y = strData(9)
			.mstrchkNm1 = strData(10)

			.mblnchkNm2Flag = strData(11)
			.mintchkNm2_X = strData(12)
			.mintchkNm2_Y = strData(13)
			.mstrchkNm2 = strData(14)

			.mblnchkNm3Flag = strData(15)
			.mintchkNm3_X = strData(16)
			.mintchkNm3_Y = strData(17)
			.mstrchkNm3 = strData(18)

			.mblnchkNm4Flag = strData(19)
			.mintchkNm4_X = strData(20)
			.mintchkNm4_Y = strData(21)
			.mstrchkNm4 = strData(22)

			.mblnchkNm5Flag = strData(23)
			.mintchkNm5_X = strData(24)
			.mintchkNm5_Y = strData(25)
			.mstrchkNm5 = strData(26)

			.mblnchkNm6Flag = strData(27)
			.mintchkNm6_X = strData(28)
			.mintchkNm6_Y = strData(29)
			.mstrchkNm6 = strData(30)


		End With

	End Sub

	''' <summary>
	''' Copies one item record into gudt項目Data(intI). ToTxtFlag is kept only when Flag is exactly 1,
	''' so the department record, whose flag is 0000, always gets 0. For the store record, "0001"
	''' gives flag 1, key 3, position 220,125 and range 0 to 99999.
	''' </summary>
	Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
		With gudt項目Data(intI)
			.mstrName = strData(1)
			.mintFlag = strData(2)
			.mintKey = strData(3)
			.mintPosX = strData(4)
			.mintPosY = strData(5)
			.mintIndex = strData(6)
			.mintTabStop = strData(7)
			.mintHome = strData(8)
			.mintOrder = strData(9)
			.mintNoteFlag = strData(10)
			.mstrNoteContents = strData(11)

			If .mintFlag = 1 Then
				.mintToTxtFlag = strData(12)
			Else
				.mintToTxtFlag = 0
			End If

			' Slot 16, the 品番 item, keeps its range as trimmed text because its upper bound,
			' fifteen "z" characters, is not numeric. Every other slot converts the range to Long.
			If intI = 16 Then
				.mstrInitFrom = strData(13).Trim
				.mstrInitTo = strData(14).Trim

			Else
				.mlngInitFrom = strData(13)
				.mlngInitTo = strData(14)

			End If

			.mintNnsMaxByte = strData(15)
			.mintCopyFlag = strData(16)
			.mstrMemo1 = strData(17)
			.mstrMemo2 = strData(18)

		End With
	End Sub

	''' <summary>
	''' Copies the first five command-line fields into gudtCommandData 1 to 5 and ignores any beyond
	''' that. With fewer fields, the remaining entries keep their earlier values.
	''' </summary>
	Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)

		For cnt As Integer = 0 To strData.GetUpperBound(0)
			Select Case cnt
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
				Case Else
			End Select
		Next


	End Sub

	''' <summary>
	''' Only field 1 is trimmed. Fields 2 to 30 keep their padding, so callers that compare them
	''' must trim first.
	''' </summary>
	Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

		With gudt帳票ヘッダー項目Data(intI)

			.mstrHeaderNm1 = strData(1).Trim
			.mstrHeaderNm2 = strData(2)
			.mstrHeaderNm3 = strData(3)
			.mstrHeaderNm4 = strData(4)
			.mstrHeaderNm5 = strData(5)
			.mstrHeaderNm6 = strData(6)
			.mstrHeaderNm7 = strData(7)
			.mstrHeaderNm8 = strData(8)
			.mstrHeaderNm9 = strData(9)
			.mstrHeaderNm10 = strData(10)

			.mstrHeaderNm11 = strData(11)
			.mstrHeaderNm12 = strData(12)
			.mstrHeaderNm13 = strData(13)
			.mstrHeaderNm14 = strData(14)
			.mstrHeaderNm15 = strData(15)
			.mstrHeaderNm16 = strData(16)
			.mstrHeaderNm17 = strData(17)
			.mstrHeaderNm18 = strData(18)
			.mstrHeaderNm19 = strData(19)
			.mstrHeaderNm20 = strData(20)

			.mstrHeaderNm21 = strData(21)
			.mstrHeaderNm22 = strData(22)
			.mstrHeaderNm23 = strData(23)
			.mstrHeaderNm24 = strData(24)
			.mstrHeaderNm25 = strData(25)
			.mstrHeaderNm26 = strData(26)
			.mstrHeaderNm27 = strData(27)
			.mstrHeaderNm28 = strData(28)
			.mstrHeaderNm29 = strData(29)
			.mstrHeaderNm30 = strData(30)

		End With
	End Sub

#End Region

#Region "データ取得処理"

	''' <summary>
	''' Runs the history fetch. It reads the store, date and product ranges from the dialog and
	''' collects rows into gdtbMain: the opening balance first, then the purchase, transfer, sales
	''' and inventory rows chosen by the check boxes. It then sorts the table, computes the running
	''' stock and shows the result. blnOK stays True unless the opening-balance or inventory dialog
	''' is cancelled; once it is False, every later step is skipped and message 3 is shown.
	''' </summary>
	Private Sub subデータ取得処理()
		Dim strソート As String

		Dim intTENPOFrom As Integer
		Dim intTENPOTo As Integer

		Dim intDateFrom As Integer
		Dim intDateTo As Integer

		Dim lngSYOHNFrom As Long


		' Sort order is date, then kind, then slip, then kind name. The opening row has kind 0 and
		' the fetch date as its date, so it sorts ahead of every other row on that date.
		strソート = "DATE , KUBN , DENP , KUBNNM  "

		Dim blnOK As Boolean
		blnOK = True

		' The store, date and product texts must hold numbers; CInt or CLng of non-numeric text
		' throws here. Slashes are removed, so "yyyy/mm/dd" text becomes a yyyymmdd integer.
		intTENPOFrom = CInt(gFrmプリント範囲.txt店舗From.Text)
		intTENPOTo = CInt(gFrmプリント範囲.txt店舗To.Text)

		intDateFrom = CInt(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
		intDateTo = CInt(Replace(gFrmプリント範囲.txt日付To.Text, "/", ""))

		lngSYOHNFrom = CLng(gFrmプリント範囲.txt商品From.Text)

		' Unless the store setting is 99999, the To store is forced to the From store. With
		' setting 3, From 5 and To 9, the range becomes 5 to 5.
		If gintIni処理店舗 <> 99999 Then
			intTENPOTo = intTENPOFrom
		End If


		With gFrmプリント範囲

			' Progress runs to a maximum of 10: step 2 is the opening balance, 3 purchases, 4
			' transfers, 6 sales, 7 inventory, 8 sorting, 9 stock calculation and 10 done.
			.CntFP.mcntFPintPbar(0) = 10
			.CntFP.mcntFPintPbar(1) = 1
			.CntFP.cntsubFP_Disp(6)

			'KEY CLEAR			
			With gobjCommDB

				If .FncGET_MSG(37, 37) = True Then
					gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
				End If

			End With
			gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

			'データクリア
			mdecRec_Cnt = 0

			' Each run starts from an empty table; only rows are removed and the columns remain.
			gdtbMain.Clear()

			If blnOK = True Then


				.CntFP.mcntFPintPbar(1) = 2
				.CntFP.cntsubFP_Disp(6)

				' Opening balance through the summary dialog, grouped by product over the date
				' range. Acquisition items 11 and 12 carry a multiplier of -1, while the others
				' carry +1.
				With gFrm集計明細

					.subPara_new()

					.gintDataTableNo = 1
					.gintBaraType = 1
					.gintTanaDate = 0

					'共通項目作成
					sub集計明細_共通項目作成()

					.gPara基本(1).blnWhereFlag = True       '年月日
					.gPara基本(1).lngFrom = intDateFrom
					.gPara基本(1).lngTo = intDateTo

					.gPara基本(10).intGroup = 0      '商品

					.gPara取得(41).blnGetFlag = True    '仕入日の為
					.gPara取得(1).blnGetFlag = True
					.gPara取得(1).intTotal41 = 1

					.gPara取得(7).blnGetFlag = True
					.gPara取得(7).intTotal41 = 1
					.gPara取得(8).blnGetFlag = True
					.gPara取得(8).intTotal41 = 1
					.gPara取得(9).blnGetFlag = True
					.gPara取得(9).intTotal41 = 1
					.gPara取得(10).blnGetFlag = True
					.gPara取得(10).intTotal41 = 1
					.gPara取得(11).blnGetFlag = True
					.gPara取得(11).intTotal41 = -1
					.gPara取得(12).blnGetFlag = True
					.gPara取得(12).intTotal41 = -1

					.gPara明細(1).blnGetFlag = True   '表示データ要求（1:明細、　2：前年　　なし：累計）


					.ShowDialog()

					' Cancelling this dialog sets blnOK to False, which stops every later step.
					blnOK = Not (.gblnCancel)

					' When the summary returns no rows, the opening step still adds one 前残 row
					' with zero stock, so sub在庫計算 always has a starting row.
					If blnOK = True Then
						'前残
						subdtbData_To_dtbMain_Syori(0)
					End If

				End With
			End If


			' Check box 1 reads slip rows from table 36 for the single product code. They are
			' converted as type 1, which puts the quantity in S_KOSU, the supplier name in SUB,
			' and names the kind from the first group of Fnc区分名称.
			If gblnChk1_1 = True Then

				If blnOK = True Then


					.CntFP.mcntFPintPbar(1) = 3
					.CntFP.cntsubFP_Disp(6)

					With gFrmモニター明細

						.subPara_new()

						.gintBaraType = 1
						.gintTABLE = 36

						.gblnGeT明細 = True
						.gblnGet合計 = False

						.gblnFrmDisp = True

						.gPara基本(1).blnWhereFlag = True       '年月日
						.gPara基本(1).lngFrom = intDateFrom
						.gPara基本(1).lngTo = intDateTo

						.gPara基本(3).blnWhereFlag = True       '店舗
						.gPara基本(3).lngFrom = intTENPOFrom
						.gPara基本(3).lngTo = intTENPOTo
						' Store flags 10 and 11 replace the plain range with the stores picked in
						' the store-selection dialog.
						If (gudt項目Data(1).mintFlag = 10) Or (gudt項目Data(1).mintFlag = 11) Then
							sub店舗_範囲_To_集計(gFrmモニター明細)
						End If

						.gPara基本(10).blnWhereFlag = True       '商品コード
						.gPara基本(10).lngFrom = lngSYOHNFrom
						.gPara基本(10).lngTo = lngSYOHNFrom

						.gPara取得M(2).blnGetFlag = True
						.gPara取得M(3).blnGetFlag = True
						.gPara取得M(4).blnGetFlag = True
						.gPara取得M(6).blnGetFlag = True
						.gPara取得M(9).blnGetFlag = True
						.gPara取得M(15).blnGetFlag = True
						.gPara取得M(20).blnGetFlag = True
						.gPara取得M(8).blnGetFlag = True

						.ShowDialog()

						' A cancel or an empty result here adds no rows but leaves blnOK True, so
						' the later steps still run.
						If Not .gblnCancel Then
							If .gdtbOutTableM.Rows.Count > 0 Then
								subdtbData_To_dtbMain_Syori(1)
							End If
						End If

					End With
				End If

			End If


			' Check box 2 reads table 38 and converts the rows as type 2. That type puts the
			' quantity in I_KOSU and the partner store name, from ATEN, in SUB.
			If gblnChk1_2 = True Then

				If blnOK = True Then

					.CntFP.mcntFPintPbar(1) = 4
					.CntFP.cntsubFP_Disp(6)

					With gFrmモニター明細

						.subPara_new()

						.gintBaraType = 1
						.gintTABLE = 38

						.gblnGeT明細 = True
						.gblnGet合計 = False

						.gblnFrmDisp = True

						.gPara基本(1).blnWhereFlag = True       '年月日
						.gPara基本(1).lngFrom = intDateFrom
						.gPara基本(1).lngTo = intDateTo

						.gPara基本(3).blnWhereFlag = True       '店舗
						.gPara基本(3).lngFrom = intTENPOFrom
						.gPara基本(3).lngTo = intTENPOTo
						If (gudt項目Data(1).mintFlag = 10) Or (gudt項目Data(1).mintFlag = 11) Then
							sub店舗_範囲_To_集計(gFrmモニター明細)
						End If

						.gPara基本(10).blnWhereFlag = True       '商品コード
						.gPara基本(10).lngFrom = lngSYOHNFrom
						.gPara基本(10).lngTo = lngSYOHNFrom


						.gPara取得M(2).blnGetFlag = True
						.gPara取得M(3).blnGetFlag = True
						.gPara取得M(4).blnGetFlag = True
						.gPara取得M(5).blnGetFlag = True
						.gPara取得M(9).blnGetFlag = True
						.gPara取得M(17).blnGetFlag = True
						.gPara取得M(20).blnGetFlag = True


						.ShowDialog()

						If Not .gblnCancel Then
							If .gdtbOutTableM.Rows.Count > 0 Then
								subdtbData_To_dtbMain_Syori(2)
							End If
						End If

					End With
				End If

			End If

			'売り上げ明細
			If gblnChk1_3 = True Then
				If blnOK = True Then

					.CntFP.mcntFPintPbar(1) = 6
					.CntFP.cntsubFP_Disp(6)
					' Radio option 1 reads individual sales slips from table 34 as type 4 rows
					' with the customer name. Any other value, including 0 when no radio is
					' checked, takes the summary route and builds type 6 daily-total rows grouped
					' by date, store and product.
					If gintRbn1_Type = 1 Then

						With gFrmモニター明細

							.subPara_new()

							.gintBaraType = 1
							.gintTABLE = 34   '34:売上伝票

							.gblnGeT明細 = True
							.gblnGet合計 = False

							.gblnFrmDisp = True

							.gPara基本(1).blnWhereFlag = True       '年月日
							.gPara基本(1).lngFrom = intDateFrom
							.gPara基本(1).lngTo = intDateTo

							.gPara基本(3).blnWhereFlag = True       '店舗
							.gPara基本(3).lngFrom = intTENPOFrom
							.gPara基本(3).lngTo = intTENPOTo
							If (gudt項目Data(1).mintFlag = 10) Or (gudt項目Data(1).mintFlag = 11) Then
								sub店舗_範囲_To_集計(gFrmモニター明細)
							End If

							.gPara基本(10).blnWhereFlag = True       '商品コード
							.gPara基本(10).lngFrom = lngSYOHNFrom
							.gPara基本(10).lngTo = lngSYOHNFrom


							.gPara取得M(2).blnGetFlag = True	'@ 日付	  DEC	11	 
							.gPara取得M(3).blnGetFlag = True	'@ 区分	  DEC	9	 
							.gPara取得M(5).blnGetFlag = True	'@ 店舗	  DEC	11	 
							.gPara取得M(7).blnGetFlag = True	'@ 商品コード　  DEC	15	
							.gPara取得M(10).blnGetFlag = True	'@ 商品名	  CHAR	26	
							.gPara取得M(18).blnGetFlag = True	'@ 仕入先	  DEC	11	 
							.gPara取得M(23).blnGetFlag = True	'@ 得意先	  DEC	11


							.ShowDialog()

							If Not .gblnCancel Then
								If .gdtbOutTableM.Rows.Count > 0 Then
									subdtbData_To_dtbMain_Syori(4)
								End If
							End If

						End With

					Else

						With gFrm集計明細

							.subPara_new()

							.gintDataTableNo = 1
							.gintBaraType = 1
							.gintTanaDate = 0

							'共通項目作成
							sub集計明細_共通項目作成()

							.gPara基本(1).blnWhereFlag = True       '年月日
							.gPara基本(1).lngFrom = intDateFrom
							.gPara基本(1).lngTo = intDateTo

							.gPara基本(1).intGroup = 0      '年月日
							.gPara基本(3).intGroup = 1      '店舗
							.gPara基本(10).intGroup = 2      '商品

							.gPara取得(51).blnGetFlag = True

							.gPara明細(1).blnGetFlag = True   '表示データ要求（1:明細、　2：前年　　なし：累計）

							.ShowDialog()

							' Here a cancel skips only the sales rows; blnOK is not changed.
							If Not .gblnCancel Then
								'売上
								subdtbData_To_dtbMain_Syori(6)
							End If

						End With

					End If
				End If
			End If


			' Inventory differences come from the summary dialog grouped by date, store and
			' product. Cancelling it stops the sort and the stock calculation.
			If gblnChk1_4 = True Then
				'棚卸
				If blnOK = True Then

					.CntFP.mcntFPintPbar(1) = 7
					.CntFP.cntsubFP_Disp(6)

					With gFrm集計明細

						.subPara_new()

						.gintDataTableNo = 1
						.gintBaraType = 1
						.gintTanaDate = 0

						'共通項目作成
						sub集計明細_共通項目作成()

						.gPara基本(1).blnWhereFlag = True       '年月日
						.gPara基本(1).lngFrom = intDateFrom
						.gPara基本(1).lngTo = intDateTo

						.gPara基本(1).intGroup = 0      '年月日
						.gPara基本(3).intGroup = 1      '店舗
						.gPara基本(10).intGroup = 2      '商品

						.gPara取得(3).blnGetFlag = True    '在庫_金額仮原価ベース
						.gPara明細(1).blnGetFlag = True   '表示データ要求（1:明細、　2：前年　　なし：累計）

						.ShowDialog()

						blnOK = Not (.gblnCancel)

						If blnOK = True Then
							'棚卸
							subdtbData_To_dtbMain_Syori(5)
						Else
							blnOK = False
						End If

					End With
				End If
			End If

			'並べ直し処理

			If blnOK = True Then

				.CntFP.mcntFPintPbar(1) = 8
				.CntFP.cntsubFP_Disp(6)

				Dim dtbView As DataView
				Dim dtbTempTable As DataTable

				' Sorting the view alone would not change row order. Importing into a clone in
				' view order makes gdtbMain's own row order the sorted one, which sub在庫計算 relies
				' on because it walks Rows by index. The global then points to the new table.
				dtbView = gdtbMain.DefaultView
				dtbTempTable = gdtbMain.Clone

				dtbView.Sort = strソート

				For Each dvw As DataRowView In dtbView
					dtbTempTable.ImportRow(dvw.Row)
				Next
				gdtbMain.Clear()
				gdtbMain = dtbTempTable
			End If

			If blnOK = True Then

				.CntFP.mcntFPintPbar(1) = 9
				.CntFP.cntsubFP_Disp(6)

				' Must follow the sort, because the running total depends on row order.
				sub在庫計算()

			End If


			.CntFP.mcntFPintPbar(1) = 10
			.CntFP.cntsubFP_Disp(6)

			gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
			gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

			gFrmプリント範囲.CntFP.Refresh()

			If blnOK = True Then
				' A count of 0 shows message 15 and returns focus to the product field; otherwise
				' the history view opens.
				mdecRec_Cnt = gdtbMain.Rows.Count

				If mdecRec_Cnt = 0 Then
					With gobjCommDB
						If .FncGET_MSG(15, 15) = True Then
							MsgBox(.mstrMsg_1)
						End If

					End With
					gFrmプリント範囲.txt商品From.Focus()
				Else
					'一覧表示
					sub履歴表示()
				End If

			End If

		End With

		' Any cancelled step ends here: message 3 is shown and the record count is set to 0.
		If blnOK = False Then
			With gobjCommDB
				If .FncGET_MSG(3, 3) = True Then
					MsgBox(.mstrMsg_1)
				End If

			End With
			mdecRec_Cnt = 0
		End If
	End Sub


	''' <summary>
	''' Fills and shows gFrm履歴表示. The headings come from the definition names with "*" replaced by a
	''' space, so "部門*:" shows as "部門 :". The ranges are copied from the dialog, and department,
	''' maker and price details come from a product lookup at store 0. The rows themselves are
	''' expected to come from gdtbMain, which the fetch has just rebuilt.
	''' </summary>
	Private Sub sub履歴表示()
		Dim lngSyohn As Long

		lngSyohn = CLng(gFrmプリント範囲.txt商品From.Text)

		'一覧表示
		With gFrm履歴表示
			.CntHP.mcntHP_Init()
			.CntFP.mcntFP_Init()
			.CntHP.mcntHP_NAME(0) = gFrmプリント範囲.CntHP.mcntHP_NAME(0)


			.lblHTENPO.Text = Replace(gudt項目Data(1).mstrName, "*", " ")
			.lblHDate.Text = Replace(gudt項目Data(3).mstrName, "*", " ")
			.lblHBumon.Text = Replace(gudt項目Data(6).mstrName, "*", " ")
			.lblHSyohn.Text = Replace(gudt項目Data(9).mstrName, "*", " ")

			.lblTenpoF.Text = gFrmプリント範囲.txt店舗From.Text      '###### 店コード
			.lblTenpoFNm.Text = gFrmプリント範囲.lbl店舗NmFrom.Text   '###### 店名
			' The To store is shown only when the dialog shows its own To field.
			If gFrmプリント範囲.txt店舗To.Visible = True Then
				.lblTenpoT.Text = gFrmプリント範囲.txt店舗To.Text      '###### 店コード
				.lblTenpoTNm.Text = gFrmプリント範囲.lbl店舗NmTo.Text   '###### 店名

				.lblTenpoK.Visible = True

				.lblTenpoT.Visible = True
				.lblTenpoTNm.Visible = True

			End If

			.lblDateF.Text = gFrmプリント範囲.txt日付From.Text
			.lblDateT.Text = gFrmプリント範囲.txt日付To.Text

			.lblSyohn.Text = Format(lngSyohn, "#0")      '###### 商品ＣＤ
			.lblSyohnNm.Text = gFrmプリント範囲.lbl商品NmFrom.Text   '###### 商品略名

			.lblBumon.Text = ""
			.lblBumonNm.Text = ""

			If gintSENMON = 1 Then
				.lblHMaker.Visible = True
				.lblMaker.Visible = True
				.lblMakerNM.Visible = True
				.lblHINCOSI.Visible = True

			End If

			With gobjSyohn
				.sub商品_Clear_All()
				.mudtSYOHN(0).mintKAISYA = gintIni会社
				.mudtSYOHN(0).mintTENPO = 0
				.mudtSYOHN(0).mlngCD = lngSyohn
				' The department, maker and price labels are filled only when the product exists.
				' Otherwise the department labels stay empty.
				If .fnc商品_get() = True Then

					gFrm履歴表示.lblBumon.Text = Format(gobjSyohn.mudtSYOHN(0).mintBUMON, "#0")

					With gobjBUMON
						.mintKaisya = gintIni会社

						.mintCd = gobjSyohn.mudtSYOHN(0).mintBUMON

						If .fncBumon_Check() = True Then
							gFrm履歴表示.lblBumonNm.Text = .mstrBumon_Name
						End If
					End With

					If gintSENMON = 1 Then

						gFrm履歴表示.lblMaker.Text = Format(gobjSyohn.mudtSYOHN(0).mintMAKER, "#0")

						With gobjMaker
							.mintKaisya = gintIni会社

							.mintCd = gobjSyohn.mudtSYOHN(0).mintMAKER

							If .fncMaker_Check() = True Then
								gFrm履歴表示.lblMakerNM.Text = .mstrMaker_Name
							End If
						End With

						gFrm履歴表示.lblHINCOSI.Text = FncHINCOSI_GET(0, lngSyohn)

						gFrm履歴表示.lblDUkin.Visible = True
						gFrm履歴表示.lblDkin.Visible = True
						gFrm履歴表示.lblUkin.Visible = True

						' In VB, comparing a string to Nothing is also True for an empty string,
						' so an empty header field falls back to the fixed caption.
						If gudt帳票ヘッダー項目Data(2).mstrHeaderNm1 = Nothing Then
							gFrm履歴表示.lblDUkin.Text = "上代/下代"
						Else
							gFrm履歴表示.lblDUkin.Text = gudt帳票ヘッダー項目Data(2).mstrHeaderNm1.Trim
						End If

						' "#,##0" adds group separators, so 12345 shows as "12,345".
						gFrm履歴表示.lblDkin.Text = Format(gobjSyohn.mudtSYOHN(0).mdecDKIN, "#,##0")
						gFrm履歴表示.lblUkin.Text = Format(gobjSyohn.mudtSYOHN(0).mdecUKIN, "#,##0")

					End If

				End If
			End With

			.ShowDialog()
		End With
	End Sub

#End Region

#Region "グローバルモジュール-画面部品処理"

	Public Sub gFrmプリント範囲_TxtIn(ByVal e As Integer)

		Select Case e
			Case 0
		End Select
	End Sub

	Public Sub gFrmプリント範囲_ShownGo()

		With gFrmプリント範囲

		End With
	End Sub

	''' <summary>
	''' A new display moves focus to the first date field of the dialog.
	''' </summary>
	Public Sub gFrmプリント範囲_Disp_New_Go()
		With gFrmプリント範囲
			.txt年月日From.Focus()

		End With

	End Sub
	Public Sub gFrmプリント範囲_TxtChg(ByVal e As Integer)    'txtBox.TextChanged イベントが発生
		With gFrmプリント範囲
			Select Case e

				Case 0

			End Select
		End With
	End Sub

	''' <summary>
	''' When the product field loses focus, case 17, the product is looked up and the maker, 品番,
	''' color and size fields and their names are filled from it. The lookup uses the From store
	''' when From and To are the same store and store 0 otherwise: with setting 99999, From 1 and To
	''' 5 use store 0. An unknown code shows "商品未登録".
	''' </summary>
	Public Sub gFrmプリント範囲_Lost(ByVal e As Integer)   ' E = ボタンの数値
		Dim lngMaker As Long
		Dim strHINBAN As String
		Dim lngColor As Long
		Dim lngSize As Long
		Dim lngSyohn As Long

		Dim blnFlag As Boolean


		Dim intTenpoFrom As Integer
		Dim intTenpoTo As Integer

		If gFrmプリント範囲 Is Nothing Then
			Exit Sub
		End If


		With gFrmプリント範囲

			intTenpoFrom = CInt(.txt店舗From.Text)

			If gintIni処理店舗 = 99999 Then
				intTenpoTo = CInt(.txt店舗To.Text)
			Else
				intTenpoTo = CInt(.txt店舗From.Text)
			End If

			If .mblnChk_Cancel = True Then    '　キャンセル処理
			Else
				Select Case e
					Case 17

						' An empty field or code 0 leaves every label unchanged.
						If .txt商品From.Text = "" Then

						Else
							If CLng(.txt商品From.Text) <> 0 Then

								lngSyohn = CLng(.txt商品From.Text)


								With gobjSyohn
									.sub商品_Clear_All()

									.mudtSYOHN(0).mintKAISYA = gintIni会社
									If intTenpoFrom = intTenpoTo Then
										.mudtSYOHN(0).mintTENPO = intTenpoFrom
									Else
										.mudtSYOHN(0).mintTENPO = 0
									End If

									.mudtSYOHN(0).mlngCD = lngSyohn

									'商品取得
									blnFlag = .fnc商品_get()
								End With

								If blnFlag = True Then
									gFrmプリント範囲.lbl商品NmFrom.Text = gobjSyohn.mudtSYOHN(0).mstrNM
									lngMaker = gobjSyohn.mudtSYOHN(0).mintMAKER
									strHINBAN = gobjSyohn.mudtSYOHN(0).mstrHINBAN
									lngColor = gobjSyohn.mudtSYOHN(0).mintCOLONO
									lngSize = gobjSyohn.mudtSYOHN(0).mintSIZENO

									.txtメーカーFrom.Text = Format(lngMaker, "###0")
									.txt品番From.Text = strHINBAN
									.txtカラーFrom.Text = Format(lngColor, "#0")
									.txtサイズFrom.Text = Format(lngSize, "#0")

									.txtカラーTo.Text = Format(lngColor, "#0")
									.txtサイズTo.Text = Format(lngSize, "#0")
									With gobjMaker
										.mintKaisya = gintIni会社

										.mintCd = lngMaker

										' The return value of fncMaker_Check is not tested; the
										' label takes whatever maker name the helper holds
										' afterwards.
										.fncMaker_Check()

										gFrmプリント範囲.lblメーカーNmFrom.Text = .mstrMaker_Name
									End With

									With gobjHinban
										.mintKAISYA = gintIni会社

										.mintMAKER = lngMaker
										.mstrHINBAN = strHINBAN
										'KAISYA,MAKER,KB
										.Fnc品番_Check()

										gFrmプリント範囲.lbl品番NmFrom.Text = .mstrHINBAN_NM
									End With

									' Comparing a Long with Nothing compares it with 0, so the
									' color and size names are looked up only for nonzero codes.
									If lngColor <> Nothing Then
										With gobjSname
											.mintKaisya = gintIni会社

											.mintMain = 8    'カラー
											.mlngSub = lngColor
											.fncSname_Check()

											gFrmプリント範囲.lblカラーNmFrom.Text = .mstrSname_Name
											gFrmプリント範囲.lblカラーNmTo.Text = .mstrSname_Name
										End With
									End If

									If lngSize <> Nothing Then
										With gobjSname
											.mintKaisya = gintIni会社

											.mintMain = 6    'サイズ
											.mlngSub = lngSize
											.fncSname_Check()

											gFrmプリント範囲.lblサイズNmFrom.Text = .mstrSname_Name
											gFrmプリント範囲.lblサイズNmTo.Text = .mstrSname_Name
										End With

									End If
								Else
									gFrmプリント範囲.lbl商品NmFrom.Text = "商品未登録"

								End If
							End If
						End If

					Case Else

				End Select
			End If
			' The cancel flag is cleared after every focus-lost event, so one cancel suppresses
			' only one lookup.
			.mblnChk_Cancel = False


		End With
	End Sub

	''' <summary>
	''' Radio and check changes need no action here. Their state is read only when F12 runs, in
	''' fnc実行条件チェック.
	''' </summary>
	Public Sub gFrmプリント範囲_Rbn1Chg(ByVal e As Integer)   ' E = ボタンの数値
		With gFrmプリント範囲
			Select Case e
				Case 1

				Case 2

				Case 3

				Case 4

				Case 5

			End Select
		End With
	End Sub

	Public Sub gFrmプリント範囲_Rbn2Chg(ByVal e As Integer)   ' E = ボタンの数値
		With gFrmプリント範囲
			Select Case e
				Case 1

				Case 2

				Case 3

				Case 4

				Case 5

			End Select
		End With
	End Sub


	Public Sub gFrmプリント範囲_Rbn3Chg(ByVal e As Integer)   ' E = ボタンの数値
		With gFrmプリント範囲
			Select Case e
				Case 1

				Case 2

				Case 3

				Case 4

				Case 5

			End Select
		End With
	End Sub

	'チェック
	Public Sub gFrmプリント範囲_Chk1Chg(ByVal e As Integer)   ' E = ボタンの数値
		With gFrmプリント範囲
			Select Case e
				Case 1

				Case 2

				Case 3

				Case 4

				Case 5

			End Select
		End With
	End Sub
	Public Sub gFrmプリント範囲_Chk2Chg(ByVal e As Integer)   ' E = ボタンの数値
		With gFrmプリント範囲
			Select Case e
				Case 1

				Case 2

				Case 3

				Case 4

				Case 5

			End Select
		End With
	End Sub

	Public Sub gFrmプリント範囲_Got(ByVal e As Integer)   ' E = ボタンの数値
	End Sub
#End Region

#Region "店舗ＣＤ－＞店舗略名"
	''' <summary>
	''' Builds gdtbTenpo keyed on an integer CD with a name column NM, then fills it for the
	''' company. A second call would throw, because the CD column would already exist.
	''' </summary>
	Private Sub subGetTenpoNM()

		Dim dcCol_店舗CD(0) As DataColumn

		'Columnsを設定
		dcCol_店舗CD(0) = gdtbTenpo.Columns.Add("CD", GetType(Integer))
		gdtbTenpo.PrimaryKey = dcCol_店舗CD
		gdtbTenpo.Columns.Add("NM", GetType(String))

		With gobjTenpo
			.mintKAISYA = gintIni会社
			.fncSQL_DataTable_Index_Get(gdtbTenpo)
		End With

	End Sub
	''' <summary>
	''' Primary-key lookup in the store table built at Load. An unknown code returns an empty
	''' string, so a converted row shows a blank store name.
	''' </summary>
	Public Function fncTenpo_Nm_Get(ByVal intCd As Integer) As String

		Dim dcRec_Key(0) As Object
		Dim drow As DataRow
		Dim strNm As String = ""

		dcRec_Key(0) = intCd
		drow = gdtbTenpo.Rows.Find(dcRec_Key)

		If drow Is Nothing Then
		Else
			strNm = drow.Item("NM").ToString
		End If

		Return strNm

	End Function
#End Region

#Region "仕入先ＣＤ－＞仕入先略名"
	''' <summary>
	''' Same pattern as the store table: a keyed CD/NM table of suppliers, filled once at Load.
	''' </summary>
	Private Sub subGetSiireNM()

		Dim dcCol_仕入先CD(0) As DataColumn

		'Columnsを設定
		dcCol_仕入先CD(0) = gdtbSiire.Columns.Add("CD", GetType(Integer))
		gdtbSiire.PrimaryKey = dcCol_仕入先CD
		gdtbSiire.Columns.Add("NM", GetType(String))

		With gobjSiire
			.mintKAISYA = gintIni会社
			.fncSQL_DataTable_Index_Get(gdtbSiire)
		End With

	End Sub

	''' <summary>
	''' Returns an empty string for a code missing from the supplier table.
	''' </summary>
	Public Function fncSiire_Nm_Get(ByVal intCd As Integer) As String

		Dim dcRec_Key(0) As Object
		Dim drow As DataRow
		Dim strNm As String = ""

		dcRec_Key(0) = intCd
		drow = gdtbSiire.Rows.Find(dcRec_Key)

		If drow Is Nothing Then
		Else
			strNm = drow.Item("NM").ToString
		End If

		Return strNm

	End Function
#End Region


#Region "得意先ＣＤ－＞得意先略名"

	''' <summary>
	''' Code 0 returns an empty string without a query. Otherwise the name comes from the customer
	''' helper when its check succeeds.
	''' </summary>
	Public Function fncKyaku_Nm_Get(ByVal lngCd As Long) As String

		Dim strNm As String = ""

		If lngCd = 0 Then

		Else
			With gobjKmf
				.mintKaisya = gintIni会社
				.mlngCd = lngCd
				If .fncKmf_Check() = True Then
					strNm = .mstrKmf_Name
				End If

			End With

		End If

		Return strNm

	End Function
#End Region

#Region "データテーブルを編集して、集計処理"
	''' <summary>
	''' Picks the source by Type: 0, 5 and 6 read the summary dialog's gudtOutTable_1, and 1 to 4
	''' read the slip dialog's gdtbOutTableM. Each source row becomes one gdtbMain row through
	''' subRowData_Syori.
	''' </summary>
	Private Sub subdtbData_To_dtbMain_Syori(ByVal Type As Integer)

		Dim row As Integer

		Dim intForCount As Integer

		Dim row_After As DataRow

		Select Case Type
			Case 0    '仕入
				With gFrm集計明細
					row = .gudtOutTable_1.Rows.Count
					' An empty opening result still gets one placeholder row, so the running total
					' always has a base.
					If row = 0 Then
						subRowData_Syori_new0()
					Else
						For intForCount = 0 To row - 1
							subRowData_Syori(0, .gudtOutTable_1.Rows(intForCount))
						Next
					End If
				End With

			Case 1    '移動
				With gFrmモニター明細
					'データ件数の設定
					row = .gdtbOutTableM.Rows.Count
					For intForCount = 0 To row - 1
						subRowData_Syori(1, .gdtbOutTableM.Rows(intForCount))
					Next
				End With

			Case 2    '返品
				With gFrmモニター明細
					'データ件数の設定
					row = .gdtbOutTableM.Rows.Count
					For intForCount = 0 To row - 1
						subRowData_Syori(2, .gdtbOutTableM.Rows(intForCount))
					Next
				End With

			Case 3    '振替
				With gFrmモニター明細
					'データ件数の設定
					row = .gdtbOutTableM.Rows.Count
					For intForCount = 0 To row - 1
						subRowData_Syori(3, .gdtbOutTableM.Rows(intForCount))
					Next
				End With

			Case 4    '売上
				With gFrmモニター明細
					'データ件数の設定
					row = .gdtbOutTableM.Rows.Count
					For intForCount = 0 To row - 1
						subRowData_Syori(4, .gdtbOutTableM.Rows(intForCount))
					Next
				End With

			Case 5    '棚卸
				With gFrm集計明細
					row = .gudtOutTable_1.Rows.Count
					For intForCount = 0 To row - 1

						row_After = .gudtOutTable_1.Rows(intForCount)
						' Inventory rows with a zero difference are skipped, so they never appear
						' in the history.
						If CDec(row_After("ZAI_R_KOSU")) = 0 Then
							Continue For

						End If
						subRowData_Syori(5, .gudtOutTable_1.Rows(intForCount))
					Next
				End With

			Case 6    '売上 集計ばん

				With gFrm集計明細

					row = .gudtOutTable_1.Rows.Count

					For intForCount = 0 To row - 1

						subRowData_Syori(6, .gudtOutTable_1.Rows(intForCount))

					Next
				End With

		End Select

	End Sub

	''' <summary>
	''' Only DATE and KUBNNM are set. Every other column takes its default, so KUBN is 0 and Z_KOSU
	''' starts at 0.
	''' </summary>
	Private Sub subRowData_Syori_new0()

		Dim row_After As DataRow

		row_After = gdtbMain.NewRow
		row_After("DATE") = CInt(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
		row_After("KUBNNM") = "前残"
		gdtbMain.Rows.Add(row_After)

	End Sub

	''' <summary>
	''' Converts one source row into a gdtbMain row whose KUBN is the conversion type. Each type
	''' fills one quantity column: 0 Z_KOSU, 1 S_KOSU, 2 and 3 I_KOSU, 4 and 6 U_KOSU, 5 R_KOSU. The
	''' others keep their default 0 for sub在庫計算. "KUBNNm" and "KUBNNM" name the same column, because
	''' a DataTable column lookup ignores case when there is no exact match.
	''' </summary>
	Private Sub subRowData_Syori(ByVal intTYpe As Integer, ByVal dROW As DataRow)

		Dim drow_After As DataRow

		drow_After = gdtbMain.NewRow

		drow_After("KUBN") = intTYpe
		Select Case intTYpe
			Case 0

				drow_After("DATE") = CInt(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
				drow_After("KUBNNm") = "前残"
				drow_After("JAN") = CLng(dROW("GSYOHN"))
				drow_After("JANNM") = gFrmプリント範囲.lbl商品NmFrom.Text

				drow_After("Z_KOSU") = CDec(dROW("TOT1_KOSU"))

			Case 1
				drow_After("DATE") = CInt(dROW("S_DATE"))
				drow_After("KUBNNm") = Fnc区分名称(intTYpe, CInt(dROW("KUBN")))
				drow_After("DENP") = CInt(dROW("DENP"))
				drow_After("TENPO") = fncTenpo_Nm_Get(CInt(dROW("TENPO")))
				drow_After("SUB") = fncSiire_Nm_Get(CInt(dROW("SIIRE")))
				drow_After("JAN") = CLng(dROW("JAN"))
				drow_After("JANNM") = gFrmプリント範囲.lbl商品NmFrom.Text
				drow_After("S_KOSU") = CDec(dROW("KOSU"))
				drow_After("TENPOCD") = CInt(dROW("TENPO"))
				' For kinds 1 and 2 the DDATE value is appended through the format "0000/00/00",
				' so 12345678 gives "(1234/56/78)".
				Select Case CInt(dROW("KUBN"))
					Case 1, 2
						drow_After("KUBNNm") = CStr(drow_After("KUBNNm")) & "(" & Format(CInt(dROW("DDATE")), "0000/00/00") & ")"
				End Select

			Case 2
				drow_After("DATE") = CInt(dROW("S_DATE"))
				drow_After("KUBNNm") = Fnc区分名称(intTYpe, CInt(dROW("KUBN")))
				drow_After("DENP") = CInt(dROW("DENP"))
				drow_After("TENPO") = fncTenpo_Nm_Get(CInt(dROW("TENPO")))
				drow_After("SUB") = fncTenpo_Nm_Get(CInt(dROW("ATEN")))
				drow_After("JAN") = CLng(dROW("JAN"))
				drow_After("JANNM") = gFrmプリント範囲.lbl商品NmFrom.Text
				drow_After("I_KOSU") = CDec(dROW("KOSU"))
				drow_After("TENPOCD") = CInt(dROW("TENPO"))

			Case 3
				drow_After("DATE") = CInt(dROW("S_DATE"))
				drow_After("KUBNNm") = Fnc区分名称(intTYpe, CInt(dROW("KUBN")))
				drow_After("DENP") = CInt(dROW("DENP"))

				drow_After("TENPO") = fncTenpo_Nm_Get(CInt(dROW("TENPO")))
				drow_After("SUB") = fncTenpo_Nm_Get(CInt(dROW("ATEN")))
				drow_After("JAN") = CLng(dROW("JAN"))
				drow_After("JANNM") = gFrmプリント範囲.lbl商品NmFrom.Text
				drow_After("I_KOSU") = CDec(dROW("KOSU"))
				drow_After("TENPOCD") = CInt(dROW("TENPO"))

			Case 4
				drow_After("DATE") = CInt(dROW("S_DATE"))
				drow_After("KUBNNm") = Fnc区分名称(intTYpe, CInt(dROW("KUBN")))
				drow_After("DENP") = CInt(dROW("DENP"))
				drow_After("TENPO") = fncTenpo_Nm_Get(CInt(dROW("TENPO")))

				drow_After("JAN") = CLng(dROW("JAN"))
				drow_After("JANNM") = gFrmプリント範囲.lbl商品NmFrom.Text
				drow_After("U_KOSU") = CDec(dROW("KOSU"))
				drow_After("TENPOCD") = CInt(dROW("TENPO"))
				drow_After("SUB") = fncKyaku_Nm_Get(CLng(dROW("KYAKU")))

			Case 5
				drow_After("DATE") = CLng(dROW("GDATE"))
				drow_After("KUBNNm") = "棚卸差分"
				drow_After("TENPO") = fncTenpo_Nm_Get(CInt(dROW("GTENPO")))

				drow_After("JAN") = CLng(dROW("GSYOHN"))
				drow_After("JANNM") = gFrmプリント範囲.lbl商品NmFrom.Text

				drow_After("R_KOSU") = CDec(dROW("ZAI_R_KOSU"))
				drow_After("TENPOCD") = CInt(dROW("GTENPO"))

			Case 6

				drow_After("DATE") = CLng(dROW("GDATE"))
				drow_After("KUBNNm") = "売上(日合計)"
				drow_After("TENPO") = fncTenpo_Nm_Get(CInt(dROW("GTENPO")))
				drow_After("JAN") = CLng(dROW("GSYOHN"))
				drow_After("JANNM") = gFrmプリント範囲.lbl商品NmFrom.Text

				drow_After("U_KOSU") = CDec(dROW("URIALL_KOSU"))
				drow_After("TENPOCD") = CInt(dROW("GTENPO"))

		End Select

		gdtbMain.Rows.Add(drow_After)

	End Sub
	''' <summary>
	''' Maps the conversion type and the source kind code to a label. Types 2 and 3 share one label
	''' set, and any pair not listed returns an empty string.
	''' </summary>
	Private Function Fnc区分名称(ByVal intType As Integer, ByVal intKubn As Integer) As String
		Dim strWork As String
		strWork = ""

		Select Case intType

			Case 1
				Select Case intKubn
					Case 1
						strWork = "仕入"
					Case 2
						strWork = "返品"
					Case 3
						strWork = "値引"
					Case 4
						strWork = "売変"
					Case 11
						strWork = "現金仕入"
					Case 12

						strWork = "現金返金"
				End Select

			Case 2
				Select Case intKubn
					Case 1
						strWork = "移動出"
					Case 2
						strWork = "移動入"
					Case 3
						strWork = "振替出"
					Case 4
						strWork = "振替入"
					Case 11
						strWork = "在庫－"
					Case 12
						strWork = "在庫＋"

				End Select

			Case 3
				Select Case intKubn
					Case 1
						strWork = "移動出"
					Case 2
						strWork = "移動入"
					Case 3
						strWork = "振替出"
					Case 4
						strWork = "振替入"
					Case 11
						strWork = "在庫－"
					Case 12
						strWork = "在庫＋"
				End Select


			Case 4
				Select Case intKubn
					Case 1
						strWork = "売上"
					Case 2
						strWork = "返品"
					Case 11
						strWork = "売上取消"
					Case 12
						strWork = "返品取消"

				End Select

			Case Else
		End Select

		Return strWork

	End Function

	''' <summary>
	''' Walks gdtbMain in its sorted order. Row 0 supplies the starting stock, and each later row
	''' stores previous + S_KOSU + I_KOSU - U_KOSU + R_KOSU in its Z_KOSU. Opening 10, a purchase of
	''' 5, a sale of 3 and an inventory difference of -2 give 15, 12 and 10. I_KOSU is added as
	''' stored, so its sign comes from the source quantity. An empty table leaves the loop unrun.
	''' </summary>
	Private Sub sub在庫計算()
		Dim decZai As Decimal
		Dim intRow As Integer
		Dim drow As DataRow

		intRow = gdtbMain.Rows.Count
		For intForCount As Integer = 0 To intRow - 1
			drow = gdtbMain.Rows(intForCount)

			If intForCount = 0 Then
				decZai = CDec(drow.Item("Z_KOSU"))
			Else
				decZai = decZai + (CDec(drow.Item("S_KOSU")) + CDec(drow.Item("I_KOSU"))) - CDec(drow.Item("U_KOSU")) + CDec(drow.Item("R_KOSU"))
				drow.Item("Z_KOSU") = decZai
			End If
		Next intForCount
	End Sub
	''' <summary>
	''' Defines the gdtbMain columns with defaults of 0 or empty string. Because of those defaults,
	''' the CDec calls in sub在庫計算 never meet DBNull in a quantity column that a row type left unset.
	''' TENPOCD holds the store code next to the store name.
	''' </summary>
	Private Sub subMainDataTable_Set()

		gdtbMain.Clear()

		gdtbMain.Columns.Add("DATE", GetType(Integer))
		gdtbMain.Columns("DATE").DefaultValue = 0

		gdtbMain.Columns.Add("KUBN", GetType(Integer))
		gdtbMain.Columns("KUBN").DefaultValue = 0

		gdtbMain.Columns.Add("KUBNNm", GetType(String))
		gdtbMain.Columns("KUBNNm").DefaultValue = ""
		gdtbMain.Columns.Add("DENP", GetType(Integer))
		gdtbMain.Columns("DENP").DefaultValue = 0
		gdtbMain.Columns.Add("TENPO", GetType(String))
		gdtbMain.Columns("TENPO").DefaultValue = ""
		gdtbMain.Columns.Add("SUB", GetType(String))
		gdtbMain.Columns("SUB").DefaultValue = ""
		gdtbMain.Columns.Add("JAN", GetType(Long))
		gdtbMain.Columns("JAN").DefaultValue = 0
		gdtbMain.Columns.Add("JANNM", GetType(String))
		gdtbMain.Columns("JANNM").DefaultValue = ""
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
		gdtbMain.Columns.Add("TENPOCD", GetType(Integer))    'ソート用
		gdtbMain.Columns("TENPOCD").DefaultValue = 0


	End Sub
#End Region

#Region "パラメータセット"

	''' <summary>
	''' Handles the dialog's F-keys. Progress, message, check flags and radio type are reset first,
	''' so nothing carries over from an earlier run. Key 17 opens the settings form, 1 saves the
	''' staff number and closes both forms, 12 validates and fetches, and 11 opens the product
	''' search.
	''' </summary>
	Private Sub gFrmプリント範囲_Out(ByVal e As Integer)   ' E = ボタンの数値

		Dim frmTEISEI As FrmMT5032_設定

		With gFrmプリント範囲

			'------------------------------------------------------------------------
			.CntFP.mcntFPintPbar(1) = 0
			.CntFP.cntsubFP_Disp(6)

			.CntFP.mcntFPstrMsg = ""
			.CntFP.cntsubFP_Disp(5)

			gintRbn1_Type = 0

			gblnChk1_1 = False
			gblnChk1_2 = False
			gblnChk1_3 = False
			gblnChk1_4 = False

			Select Case e
				Case 17
					'初期値設定
					frmTEISEI = New FrmMT5032_設定()

					' The settings form is modal and is disposed when it closes; the footer is
					' then redrawn.
					frmTEISEI.ShowDialog()

					frmTEISEI.Dispose()
					frmTEISEI = Nothing

					.CntFP.cntsubFP_Disp(1)

				Case 1

					' The staff number entered in the dialog goes to the global that FormClosed
					' writes back into the settings.
					glngIni担当者 = .glngIni担当者

					.Close()

					Me.Close()

				Case 12

					' The fetch runs only after the validation has copied the check and radio
					' states into the globals that subデータ取得処理 reads.
					If fnc実行条件チェック() = True Then

						subデータ取得処理()
						If mdecRec_Cnt > 0 Then
							sub履歴データ表示()
						End If

					End If


				Case 11

					Sub商品検索()

			End Select

		End With

		e = 0
	End Sub

	''' <summary>
	''' Rejects the run when the dialog reports an input error or the product code is empty or 0.
	''' Check and radio states are copied into the global flags only when the run is accepted.
	''' </summary>
	Private Function fnc実行条件チェック() As Boolean

		Dim blnFlag As Boolean

		blnFlag = True

		With gFrmプリント範囲

			If .mblnERR_On = True Then
				With gobjCommDB

					If .FncGET_MSG(17, 17) = True Then
						gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
					End If
				End With

				.CntFP.cntsubFP_Disp(5)
				blnFlag = False

			ElseIf Val(.txt商品From.Text) = 0 Then
				'条件ミス
				With gobjCommDB
					If .FncGET_MSG(110, 80) = True Then
						gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1 & .mstrMsg_2
					End If
				End With
				.CntFP.cntsubFP_Disp(5)
				blnFlag = False
			Else
				gblnChk1_1 = .chk1_1.Checked
				gblnChk1_2 = .chk1_2.Checked
				gblnChk1_3 = .chk1_3.Checked
				gblnChk1_4 = .chk1_4.Checked

				' With neither radio checked, gintRbn1_Type keeps the 0 set in gFrmプリント範囲_Out, and
				' sales then take the summary route.
				If .rbn1_1.Checked = True Then
					gintRbn1_Type = 1
				ElseIf .rbn1_2.Checked = True Then
					gintRbn1_Type = 2
				End If

			End If

		End With

		Return blnFlag

	End Function

	Private Sub sub履歴データ表示()

	End Sub

	''' <summary>
	''' Opens the product search preset with the store range: the full From..To range with setting
	''' 99999, otherwise From..From plus the fixed store. The department is preset when its field is
	''' visible and nonzero.
	''' </summary>
	Private Sub Sub商品検索()

		Dim frmSyohnGet As New frmSYOHN_get.mFrmSYOHN_Get

		With frmSyohnGet
			.CommDB = gobjCommDB
			.intInkaisya = gintIni会社

			' ReDim with 20 gives search items 0 to 20; only items 1 and 2 are preset.
			ReDim .In検索項目(20)
			.In検索項目(1).gintSet = 1    '初期値あり
			If gintIni処理店舗 = 99999 Then
				.In検索項目(1).mlngInitFrom = CInt(gFrmプリント範囲.txt店舗From.Text)
				.In検索項目(1).mlngInitTo = CInt(gFrmプリント範囲.txt店舗To.Text)

			Else    '処理店
				.In検索項目(1).mlngInitFrom = CInt(gFrmプリント範囲.txt店舗From.Text)
				.In検索項目(1).mlngInitTo = CInt(gFrmプリント範囲.txt店舗From.Text)
				.intInTENPO = gintIni処理店舗

			End If

			If gFrmプリント範囲.txt部門From.Visible = True Then
				If CInt(gFrmプリント範囲.txt部門From.Text) <> 0 Then
					.In検索項目(2).gintSet = 1    '初期値あり
					.In検索項目(2).mlngInitFrom = CInt(gFrmプリント範囲.txt部門From.Text)
					.In検索項目(2).mlngInitTo = CInt(gFrmプリント範囲.txt部門From.Text)

				End If
			End If

			.ShowDialog()

			' When a product is chosen, its code is written to the product field. Focusing that
			' field and then moving to the next control lets the dialog's focus-leave notification
			' handle the new code.
			If .blnOutFLAG = True Then
				'   filテキストセット
				gFrmプリント範囲.txt商品From.Text = Format(.lngOutJAN, "#0")

				gFrmプリント範囲.txt商品From.Focus()
				gFrmプリント範囲.SelectNextControl(gFrmプリント範囲.ActiveControl, True, True, True, True)

			End If

		End With

		frmSyohnGet.Dispose()
		frmSyohnGet = Nothing


	End Sub
#End Region

#Region "パラメータセット　集計明細"
	''' <summary>
	''' Copies the dialog's filters into gFrm集計明細.gPara基本 for summary queries. Each item sets a
	''' filter only when its definition flag enables it and its range is not the full range, meaning
	''' From 0 with To at or above the field maximum. Item slots map to parameter slots: 1 to 3, 12
	''' to 9, 9 to 10, 10 to 12, 13 to 19, 14 to 15, 15 to 20, 16 to 26, 17 to 27, 18 to 28, 19 to
	''' 29, and 4 to 8 keep their number.
	''' </summary>
	Private Sub sub集計明細_共通項目作成()

		With gFrm集計明細

			If gudt項目Data(1).mintFlag <> 0 Then
				If (gudt項目Data(1).mintFlag = 10) Or (gudt項目Data(1).mintFlag = 11) Then
					sub店舗_範囲_To_集計(gFrm集計明細)
				Else
					If gintIni処理店舗 = 99999 Then
						' With setting 99999, stores 0 to 99999 or above mean no store filter. Any
						' other setting filters on that fixed store, not on the store typed in the
						' dialog.
						If CLng(gFrmプリント範囲.txt店舗From.Text) = 0 And CLng(gFrmプリント範囲.txt店舗To.Text) >= 99999 Then
							.gPara基本(3).blnWhereFlag = False
						Else
							.gPara基本(3).blnWhereFlag = True
							.gPara基本(3).lngFrom = CLng(gFrmプリント範囲.txt店舗From.Text)
							.gPara基本(3).lngTo = CLng(gFrmプリント範囲.txt店舗To.Text)
						End If
					Else
						.gPara基本(3).blnWhereFlag = True
						.gPara基本(3).lngFrom = gintIni処理店舗
						.gPara基本(3).lngTo = gintIni処理店舗
					End If

				End If
			End If
			' ToTxtFlag 1 uses the From..To range; otherwise From is used for both ends. With From
			' 3, To 50 and flag 0, the filter is 3 to 3.
			If gudt項目Data(4).mintFlag = 1 Then

				If CLng(gFrmプリント範囲.txt大分類From.Text) = 0 And CLng(gFrmプリント範囲.txt大分類To.Text) >= 9999 Then
				Else
					.gPara基本(4).blnWhereFlag = True
					If gudt項目Data(4).mintToTxtFlag = 1 Then
						.gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)
						.gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類To.Text)
					Else
						.gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)
						.gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類From.Text)
					End If
				End If

			End If

			If gudt項目Data(5).mintFlag = 1 Then

				If CLng(gFrmプリント範囲.txt分類From.Text) = 0 And CLng(gFrmプリント範囲.txt分類To.Text) >= 9999 Then

				Else
					.gPara基本(5).blnWhereFlag = True
					If gudt項目Data(5).mintToTxtFlag = 1 Then
						.gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)
						.gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類To.Text)

					Else
						.gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)
						.gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類From.Text)
					End If
				End If
			End If

			' Flags 10 and 11 switch the department, supplier, maker and season filters to the
			' pick-list sets built by the _範囲_To_集計 routines.
			If gudt項目Data(6).mintFlag <> 0 Then
				If (gudt項目Data(6).mintFlag = 10) Or (gudt項目Data(6).mintFlag = 11) Then
					sub部門_範囲_To_集計()
				Else
					If CLng(gFrmプリント範囲.txt部門From.Text) = 0 And CLng(gFrmプリント範囲.txt部門To.Text) >= 9999 Then

					Else
						.gPara基本(6).blnWhereFlag = True
						If gudt項目Data(6).mintToTxtFlag = 1 Then
							.gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)
							.gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門To.Text)
						Else
							.gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)
							.gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門From.Text)
						End If
					End If
				End If
			End If
			If gudt項目Data(7).mintFlag <> 0 Then
				If (gudt項目Data(7).mintFlag = 10) Or (gudt項目Data(7).mintFlag = 11) Then
					sub仕入先_範囲_To_集計()
				Else
					If CLng(gFrmプリント範囲.txt仕入先From.Text) = 0 And CLng(gFrmプリント範囲.txt仕入先To.Text) >= 999999 Then

					Else

						.gPara基本(7).blnWhereFlag = True
						If gudt項目Data(7).mintToTxtFlag = 1 Then
							.gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)
							.gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先To.Text)
						Else
							.gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)
							.gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先From.Text)
						End If
					End If
				End If
			End If

			If gudt項目Data(8).mintFlag <> 0 Then
				If (gudt項目Data(8).mintFlag = 10) Or (gudt項目Data(8).mintFlag = 11) Then
					subメーカー_範囲_To_集計()
				Else

					If CLng(gFrmプリント範囲.txtメーカーFrom.Text) = 0 And CLng(gFrmプリント範囲.txtメーカーTo.Text) >= 999999999 Then
					Else
						.gPara基本(8).blnWhereFlag = True
						If gudt項目Data(8).mintToTxtFlag = 1 Then
							.gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
							.gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーTo.Text)
						Else
							.gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
							.gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
						End If
					End If
				End If
			End If


			If gudt項目Data(12).mintFlag = 1 Then
				If CLng(gFrmプリント範囲.txtクラスFrom.Text) = 0 And CLng(gFrmプリント範囲.txtクラスTo.Text) >= 9999 Then
				Else

					.gPara基本(9).blnWhereFlag = True
					If gudt項目Data(12).mintToTxtFlag = 1 Then
						.gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)
						.gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスTo.Text)
					Else
						.gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)
						.gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスFrom.Text)
					End If
				End If
			End If


			If gudt項目Data(9).mintFlag = 1 Then
				If CLng(gFrmプリント範囲.txt商品From.Text) = 0 And CLng(gFrmプリント範囲.txt商品To.Text) >= 9999999999999 Then
				Else

					.gPara基本(10).blnWhereFlag = True
					If gudt項目Data(9).mintToTxtFlag = 1 Then
						.gPara基本(10).lngFrom = CLng(gFrmプリント範囲.txt商品From.Text)
						.gPara基本(10).lngTo = CLng(gFrmプリント範囲.txt商品To.Text)
					Else
						.gPara基本(10).lngFrom = CLng(gFrmプリント範囲.txt商品From.Text)
						.gPara基本(10).lngTo = CLng(gFrmプリント範囲.txt商品From.Text)
					End If
				End If
			End If


			If gudt項目Data(11).mintFlag = 1 Then
				If CLng(gFrmプリント範囲.txt担当者From.Text) = 0 And CLng(gFrmプリント範囲.txt担当者To.Text) >= 9999999999999 Then
				Else
					.gPara基本(11).blnWhereFlag = True
					If gudt項目Data(11).mintToTxtFlag = 1 Then
						.gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)
						.gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者To.Text)
					Else
						.gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)
						.gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者From.Text)
					End If
				End If
			End If

			If gudt項目Data(10).mintFlag = 1 Then
				If CLng(gFrmプリント範囲.txt得意先From.Text) = 0 And CLng(gFrmプリント範囲.txt得意先To.Text) >= 9999999999999 Then
				Else
					.gPara基本(12).blnWhereFlag = True
					If gudt項目Data(10).mintToTxtFlag = 1 Then
						.gPara基本(12).lngFrom = CLng(gFrmプリント範囲.txt得意先From.Text)
						.gPara基本(12).lngTo = CLng(gFrmプリント範囲.txt得意先To.Text)
					Else
						.gPara基本(12).lngFrom = CLng(gFrmプリント範囲.txt得意先From.Text)
						.gPara基本(12).lngTo = CLng(gFrmプリント範囲.txt得意先From.Text)
					End If
				End If
			End If

			If gudt項目Data(13).mintFlag = 1 Then
				' The 委託 item counts as the full range only when To equals 999999999 exactly, not
				' when it is at or above it.
				If CLng(gFrmプリント範囲.txt委託From.Text) = 0 And CLng(gFrmプリント範囲.txt委託To.Text) = 999999999 Then  '0~Max
				Else
					.gPara基本(19).blnWhereFlag = True
					If gudt項目Data(13).mintToTxtFlag = 1 Then
						.gPara基本(19).lngFrom = CLng(gFrmプリント範囲.txt委託From.Text)
						.gPara基本(19).lngTo = CLng(gFrmプリント範囲.txt委託To.Text)
					Else
						.gPara基本(19).lngFrom = CLng(gFrmプリント範囲.txt委託From.Text)
						.gPara基本(19).lngTo = CLng(gFrmプリント範囲.txt委託From.Text)
					End If
				End If
			End If

			If gudt項目Data(14).mintFlag = 1 Then
				If CLng(gFrmプリント範囲.txtレポートFrom.Text) = 0 And CLng(gFrmプリント範囲.txtレポートTo.Text) >= 9999 Then
				Else
					.gPara基本(15).blnWhereFlag = True
					If gudt項目Data(14).mintToTxtFlag = 1 Then
						.gPara基本(15).lngFrom = CLng(gFrmプリント範囲.txtレポートFrom.Text)
						.gPara基本(15).lngTo = CLng(gFrmプリント範囲.txtレポートTo.Text)
					Else
						.gPara基本(15).lngFrom = CLng(gFrmプリント範囲.txtレポートFrom.Text)
						.gPara基本(15).lngTo = CLng(gFrmプリント範囲.txtレポートFrom.Text)
					End If
				End If
			End If

			If gudt項目Data(15).mintFlag = 1 Then
				If CLng(gFrmプリント範囲.txtレジFrom.Text) = 0 And CLng(gFrmプリント範囲.txtレジTo.Text) >= 9999 Then
				Else
					.gPara基本(20).blnWhereFlag = True
					If gudt項目Data(15).mintToTxtFlag = 1 Then
						.gPara基本(20).lngFrom = CLng(gFrmプリント範囲.txtレジFrom.Text)
						.gPara基本(20).lngTo = CLng(gFrmプリント範囲.txtレジTo.Text)
					Else
						.gPara基本(20).lngFrom = CLng(gFrmプリント範囲.txtレジFrom.Text)
						.gPara基本(20).lngTo = CLng(gFrmプリント範囲.txtレジFrom.Text)
					End If
				End If
			End If

			If gudt項目Data(16).mintFlag = 1 Then

				' The 品番 range is text, stored in gstrHINBANFrom and gstrHINBANTo. It counts as
				' the full range when From is empty and To compares at or above fifteen "z"
				' characters.
				If gFrmプリント範囲.txt品番From.Text = "" And gFrmプリント範囲.txt品番to.Text >= "zzzzzzzzzzzzzzz" Then
				Else
					.gPara基本(26).blnWhereFlag = True
					If gudt項目Data(16).mintToTxtFlag = 1 Then
						.gstrHINBANFrom = gFrmプリント範囲.txt品番From.Text
						.gstrHINBANTo = gFrmプリント範囲.txt品番to.Text

					Else
						.gstrHINBANFrom = gFrmプリント範囲.txt品番From.Text
						.gstrHINBANTo = gFrmプリント範囲.txt品番From.Text

					End If
				End If
			End If

			If gudt項目Data(17).mintFlag = 1 Then

				If CLng(gFrmプリント範囲.txtカラーFrom.Text) = 0 And CLng(gFrmプリント範囲.txtカラーTo.Text) >= 999 Then
				Else
					.gPara基本(27).blnWhereFlag = True
					If gudt項目Data(17).mintToTxtFlag = 1 Then
						.gPara基本(27).lngFrom = CLng(gFrmプリント範囲.txtカラーFrom.Text)
						.gPara基本(27).lngTo = CLng(gFrmプリント範囲.txtカラーTo.Text)
					Else
						.gPara基本(27).lngFrom = CLng(gFrmプリント範囲.txtカラーFrom.Text)
						.gPara基本(27).lngTo = CLng(gFrmプリント範囲.txtカラーFrom.Text)
					End If
				End If
			End If


			If gudt項目Data(18).mintFlag = 1 Then

				If CLng(gFrmプリント範囲.txtサイズFrom.Text) = 0 And CLng(gFrmプリント範囲.txtサイズTo.Text) >= 99 Then
				Else
					.gPara基本(28).blnWhereFlag = True
					If gudt項目Data(18).mintToTxtFlag = 1 Then
						.gPara基本(28).lngFrom = CLng(gFrmプリント範囲.txtサイズFrom.Text)
						.gPara基本(28).lngTo = CLng(gFrmプリント範囲.txtサイズTo.Text)
					Else
						.gPara基本(28).lngFrom = CLng(gFrmプリント範囲.txtサイズFrom.Text)
						.gPara基本(28).lngTo = CLng(gFrmプリント範囲.txtサイズFrom.Text)
					End If
				End If
			End If

			If gudt項目Data(19).mintFlag <> 0 Then
				If (gudt項目Data(19).mintFlag = 10) Or (gudt項目Data(19).mintFlag = 11) Then
					sub季節_範囲_To_集計()
				Else

					If CLng(gFrmプリント範囲.txt季節From.Text) = 0 And CLng(gFrmプリント範囲.txt季節To.Text) >= 999 Then
					Else
						.gPara基本(29).blnWhereFlag = True
						If gudt項目Data(19).mintToTxtFlag = 1 Then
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
	''' Builds a compact array of the selected store codes, in pick-list order, for the summary
	''' or the slip-detail dialog, and mintTENPO_Free_MAX holds their count. With nothing
	''' selected, the array is empty and the count is 0, but the where flag is still set.
	''' </summary>
	Private Sub sub店舗_範囲_To_集計(ByVal frm集計 As Frm集計Base)


		Dim intMaxCnt As Integer
		Dim intCNO As Integer
		Dim intForCount As Integer

		intMaxCnt = gFrmプリント範囲.gFrm店舗選択.mintTenpo_Max
		intCNO = -1
		With frm集計

			.gPara基本(3).blnWhereFlag = True       '店舗コード

			.mudtTENPO_SET = New Integer(-1) {}
			.mintTENPO_Free_MAX = 0
			.mblnTenpoFree = True

			' With stores at pick-list positions 0, 2 and 5 selected, the array grows by ReDim
			' Preserve to those three codes in that order, and the count becomes 3.
			For intForCount = 0 To intMaxCnt - 1
				If gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(intForCount).blnTSEL = True Then
					intCNO = intCNO + 1
					.mintTENPO_Free_MAX = intCNO + 1
					ReDim Preserve .mudtTENPO_SET(intCNO)
					.mudtTENPO_SET(intCNO) = gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(intForCount).intCd
				End If
			Next intForCount

		End With

	End Sub

	''' <summary>
	''' Same build as the store version for departments. It always targets gFrm集計明細, so pick-list
	''' department sets reach only summary queries.
	''' </summary>
	Private Sub sub部門_範囲_To_集計()


		Dim intMaxCnt As Integer
		Dim intCNO As Integer
		Dim intForCount As Integer

		intMaxCnt = gFrmプリント範囲.gFrm部門選択.mintBumon_Max
		intCNO = -1
		With gFrm集計明細

			.gPara基本(6).blnWhereFlag = True       '部門コード

			.mudtBUMON_SET = New Integer(-1) {}
			.mintBUMON_Free_MAX = 0
			.mblnBumonFree = True

			For intForCount = 0 To intMaxCnt - 1
				If gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(intForCount).blnBSEL = True Then
					intCNO = intCNO + 1
					.mintBUMON_Free_MAX = intCNO + 1
					ReDim Preserve .mudtBUMON_SET(intCNO)
					.mudtBUMON_SET(intCNO) = gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(intForCount).intCd
				End If
			Next intForCount

		End With

	End Sub

	''' <summary>
	''' Supplier version of the same selected-code array build for the summary dialog.
	''' </summary>
	Private Sub sub仕入先_範囲_To_集計()


		Dim intMaxCnt As Integer
		Dim intCNO As Integer
		Dim intForCount As Integer

		intMaxCnt = gFrmプリント範囲.gFrm仕入選択.mintSiire_Max
		intCNO = -1
		With gFrm集計明細

			.gPara基本(7).blnWhereFlag = True       '仕入先コード

			.mudtSIIRE_SET = New Integer(-1) {}
			.mintSIIRE_Free_MAX = 0
			.mblnSiireFree = True

			For intForCount = 0 To intMaxCnt - 1
				If gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(intForCount).blnSEL = True Then
					intCNO = intCNO + 1
					.mintSIIRE_Free_MAX = intCNO + 1

					ReDim Preserve .mudtSIIRE_SET(intCNO)
					.mudtSIIRE_SET(intCNO) = gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(intForCount).intCd
				End If
			Next intForCount

		End With

	End Sub


	''' <summary>
	''' Maker version of the same build; the count ends equal to the number of makers selected.
	''' </summary>
	Private Sub subメーカー_範囲_To_集計()


		Dim intMaxCnt As Integer
		Dim intCNO As Integer
		Dim intForCount As Integer

		intMaxCnt = gFrmプリント範囲.gFrmメーカー選択.mintmaker_Max
		intCNO = -1
		With gFrm集計明細

			.gPara基本(8).blnWhereFlag = True       'メーカーコード

			.mudtMAKER_SET = New Integer(-1) {}
			.mintMAKER_Free_MAX = 0
			.mblnMakerFree = True

			For intForCount = 0 To intMaxCnt - 1
				If gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(intForCount).blnSEL = True Then

					intCNO = intCNO + 1
					.mintMAKER_Free_MAX = intCNO + 1
					ReDim Preserve .mudtMAKER_SET(intCNO)
					.mudtMAKER_SET(intCNO) = gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(intForCount).intCd
				End If
			Next intForCount

		End With

	End Sub

	''' <summary>
	''' Season version of the same build, writing into parameter slot 29 and the season set.
	''' </summary>
	Private Sub sub季節_範囲_To_集計()


		Dim intMaxCnt As Integer
		Dim intCNO As Integer
		Dim intForCount As Integer

		intMaxCnt = gFrmプリント範囲.gFrm季節選択.mintKisetu_Max
		intCNO = -1
		With gFrm集計明細

			.gPara基本(29).blnWhereFlag = True       '季節コード

			.mudtKISETU_SET = New Integer(-1) {}
			.mintKISETU_Free_MAX = 0
			.mblnKisetuFree = True

			For intForCount = 0 To intMaxCnt - 1
				If gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(intForCount).blnSEL = True Then
					intCNO = intCNO + 1
					.mintKISETU_Free_MAX = intCNO + 1

					ReDim Preserve .mudtKISETU_SET(intCNO)
					.mudtKISETU_SET(intCNO) = gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(intForCount).intCd
				End If
			Next intForCount

		End With

	End Sub


#End Region

#Region "Report区分"

	Private Sub subプリント実行処理()

	End Sub
#End Region

#Region "Structure Definition"

	''' <summary>
	''' XMLﾃﾞｰﾀStructure
	''' </summary>
	''' <remarks></remarks>
	Structure XmlData

		''' <summary>
		''' XmlSerializer writes each field of this structure as an element named after the field.
		''' Renaming a field stops an existing file from filling it, and a missing element leaves
		''' the field Nothing.
		''' </summary>
		Dim Xml名称 As String
		Dim Xmlタイトル As String
		Dim Xml店舗 As String
		Dim Xml年月 As String
		Dim Xml日付 As String
		Dim Xml大分類 As String
		Dim Xml分類 As String
		Dim Xml部門 As String
		Dim Xml仕入先 As String
		Dim Xmlメーカー As String
		Dim Xml商品 As String
		Dim Xml得意先 As String
		Dim Xml担当者 As String
		Dim Xmlクラス As String
		Dim Xml委託 As String
		Dim Xmlレポート As String
		Dim Xmlレジ As String
		Dim Xml品番 As String
		Dim Xmlカラー As String
		Dim Xmlサイズ As String
		Dim Xml季節 As String
		Dim Xml年月日 As String
		Dim Xml年月日２ As String
		Dim Xml年月日３ As String
		Dim Xml年月日４ As String
		Dim Xmlチェック1 As String
		Dim Xmlチェック2 As String
		Dim Xmlラジオ1 As String
		Dim Xmlラジオ2 As String
		Dim Xmlラジオ3 As String
		Dim Xml帳票ヘッダーA As String
		Dim Xml帳票ヘッダーB As String
		Dim Xml帳票ヘッダーC As String
		Dim Xml帳票ヘッダーD As String

		''' <summary>
		''' An empty or blank value leaves header slot 11 unset in the Shown handler.
		''' </summary>
		Dim Xmlプリンター As String

	End Structure

#End Region

End Class
