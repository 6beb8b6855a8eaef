''' <summary>
''' The program's globals: the settings copied at start-up, the shared instances of the common
''' object, the masters and the dialogs, the screen definition slots and the data tables.
''' </summary>
Module modMT5032

    Public Const gstrPGMID As String = "MT5032"
    Public gstrVER As String
    Public gstrAPL_PATH As String
    Public gHeaderTitle As String

    Public mcnnMate As New NpgsqlConnection

    Public gobjCommDB As New clsCommDB
    Public gobjTenpo As New clsTenpo
    Public gobjBUMON As New clsBumon
    Public gobjTanto As New clsTanto
    Public gobjMaker As New clsMaker
    Public gobjSystm As New clsSystm
    Public gobjHinban As New clsHinban
    Public gobjSname As New clsSname
    Public gobjSiire As New clsSiire
    Public gobjKmf As New clsKmf
    Public gobjSyohn As New clsSyohn

    Public gFrmMs_Get As New FrmMs_Get
    Public gFrm集計明細 As New Frm集計明細
    Public gFrmモニター明細 As New Frmモニター明細
    Public gFrmプリント範囲 As New Frmプリント範囲
    Public gFrm履歴表示 As New FrmMT5032_履歴表示

    Public gdtbMain As New DataTable
    Public gdtbTenpo As New DataTable
    Public gdtbSiire As New DataTable

    ''' <summary>
    ''' Each upper bound gives one element more than it counts (0 to 23). The print-range screen
    ''' reads items 1 to 23, check groups 1 to 2 and radio groups 1 to 3. The report reads
    ''' gudt帳票ヘッダー項目Data(1).
    ''' </summary>
    Public gudt項目Data(23) As udt項目Data
    Public gudtチェックボックス項目Data(2) As udtボックス項目Data
    Public gudtラジオボックス項目Data(3) As udtボックス項目Data
    Public gudt帳票ヘッダー項目Data(4) As udt帳票ヘッダー項目Data
    Public gudtCommandData(5) As udtCommandData

    '初期設定
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintInt複数起動 As Integer
    Public gstrIniオラクル As String
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    Public gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    Public gstrIniプリンター As String
    Public gintIni週開始曜日 As Integer
    Public gintIni下代表示 As Integer

    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    Public gint期首 As Integer
    Public gint締日 As Integer
    Public gintSyohnTenpoLock As Integer
    Public gintSENMON As Integer
    Public gintColor_Select As Integer
    Public gintSize_Select As Integer
    Public gint処理タイプ As Integer

    Public gblnChk1_1, gblnChk1_2, gblnChk1_3, gblnChk1_4 As Boolean
    Public gintRbn1_Type As Integer
    Public gintPrintType As Integer
    ''' <summary>
    ''' An empty gstrPrinterNm means the report keeps the PrintDocument's default printer. The
    ''' settings screen writes this value on F12.
    ''' </summary>
    Public gstrPrinterNm As String

    'ファンクションキー色
    Public gcolB表示 As Color = Color.LightSkyBlue
    Public gcolF表示 As Color = Color.Black
    Public gcolB即印字 As Color = Color.LightGreen
    Public gcolF即印字 As Color = Color.Black
    Public gcolBＰＤＦ As Color = Color.Khaki
    Public gcolFＰＤＦ As Color = Color.Black
    Public gcolBＣＳＶ As Color = Color.Plum
    Public gcolFＣＳＶ As Color = Color.Black

    ''' <summary>The panels of a screen opened from the history or print-range screen: the print-range header and F1 戻る.</summary>
    Public Sub sub子画面パネル_Init(ByVal CntHP As cntHaedPanel86.cntHeadPanel86, ByVal CntFP As cntFkeyPanel86.cntFkeyPanel86)
        ' All twelve header slots (0 to 11) are copied from the print-range screen's header,
        ' including slot 11, which the settings screen sets to the printer name. A child screen
        ' therefore shows the same header text.
        CntHP.mcntHP_Init()
        For i As Integer = 0 To 11
            CntHP.mcntHP_NAME(i) = gFrmプリント範囲.CntHP.mcntHP_NAME(i)
        Next
        CntHP.mcntHP_Disp()

        CntFP.mcntFP_Init()
        ' Only slots 0 and 1 are turned on here. Each caller then adds its own keys and calls
        ' cntsubFP_Disp itself.
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(1) = True
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "戻る"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPcolFColor(1) = Color.Black
    End Sub

    ''' <summary>The product's 品番, colour name and size name as one line of text.</summary>
    Public Function FncHINCOSI_GET(ByVal intTenpo As Integer, ByVal lngSyohn As Long) As String
        Dim strText As String = ""
        With gobjSyohn
            ' Clearing first keeps fields from an earlier lookup out of this one.
            .sub商品_Clear_All()
            .mudtSYOHN(0).mintKAISYA = gintIni会社
            .mudtSYOHN(0).mintTENPO = intTenpo
            .mudtSYOHN(0).mlngCD = lngSyohn
            ' If the product is not found, an empty string is returned and no colour or size
            ' lookup is made.
            If .fnc商品_get() = False Then Return strText
            strText = .mudtSYOHN(0).mstrHINBAN
        End With
        With gobjSname
            .mintKaisya = gintIni会社
            ' The colour and size names are looked up through gobjSname, with mintMain 8 for the
            ' colour number and 6 for the size number. The result is the 品番, a space, the colour
            ' name, a space and the size name.
            .mintMain = 8
            .mlngSub = gobjSyohn.mudtSYOHN(0).mintCOLONO
            .fncSname_Check()
            strText &= " " & .mstrSname_Name
            .mintMain = 6
            .mlngSub = gobjSyohn.mudtSYOHN(0).mintSIZENO
            .fncSname_Check()
            strText &= " " & .mstrSname_Name
        End With
        Return strText
    End Function

End Module
