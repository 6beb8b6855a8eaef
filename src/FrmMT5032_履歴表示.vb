' Shows the rows of the shared table gdtbMain in a read-only grid and drives a function-key panel
' on which F1 closes the form and F5, F6 and F7 open the mFrmRptPrint dialog. When the form is
' shown, the panel's key slots are set up and drawn before the grid is bound. KeyDown turns a key
' into a number and hands it to the panel's check routine, and cntFkey_Down acts on the number it
' receives. Each print branch sets gintPrintType before opening the dialog. The PDF branch first
' runs subPDFFile_Out, which fills the write settings on gobjCommDB, and opens the dialog only
' when that returns 0.
Imports System.Drawing

Public Class FrmMT5032_履歴表示

    ''' <summary>
    ''' Records, for slots 1 to 24, whether each panel key is enabled, copied from mcntFPintF_FUNC
    ''' once Shown has set up the keys.
    ''' </summary>
    Dim Fkey(24) As Boolean    '表示チェック用
    ''' <summary>
    ''' Key numbers received by cntFkey_Down; KeyDown turns F1 into 1, F5 into 5 and so on.
    ''' </summary>
    Private Const C_F終了 As Integer = 1
    Private Const C_F中止 As Integer = 3
    Private Const C_F印刷 As Integer = 5
    Private Const C_F即印刷 As Integer = 6
    Private Const C_FＰＤＦ As Integer = 7
    Private Const C_FＣＳＶ As Integer = 8
    Private Const C_F実行 As Integer = 12
    Private Const C_F担当 As Integer = 13
    Private Const C_F設定 As Integer = 17

    Private Sub FrmMT5032_履歴_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The header is shown first, then the key slots are filled before cntsubFP_Disp(1) draws
        ' them, so any slot change must come before that call.
        CntHP.mcntHP_Disp()

        ' ファンクションキー
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(1) = True

        Dim intPnt As Integer

        ' ファンクションキーコントロール
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "戻る"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPcolFColor(1) = Color.Black
        ' ファンクションキーコントロール
        CntFP.mcntFPintF_FUNC(5) = True
        CntFP.mcntFPstrL_NAME(5) = "F5"
        CntFP.mcntFPstrB_NAME(5) = "表示"
        CntFP.mcntFPcolBColor(5) = gcolB表示
        CntFP.mcntFPcolFColor(5) = gcolF表示

        CntFP.mcntFPintF_FUNC(6) = True
        CntFP.mcntFPstrL_NAME(6) = "F6"
        CntFP.mcntFPstrB_NAME(6) = "即印字"
        CntFP.mcntFPcolBColor(6) = gcolB即印字
        CntFP.mcntFPcolFColor(6) = gcolF即印字

        CntFP.mcntFPintF_FUNC(7) = True
        CntFP.mcntFPstrL_NAME(7) = "F7"
        CntFP.mcntFPstrB_NAME(7) = "ＰＤＦ"
        CntFP.mcntFPcolBColor(7) = gcolBＰＤＦ
        CntFP.mcntFPcolFColor(7) = gcolFＰＤＦ


        ' This copy runs after slots 1, 5, 6 and 7 are enabled here; the other slots keep whatever
        ' the panel already held.
        For intPnt = 1 To 24
            Fkey(intPnt) = CntFP.mcntFPintF_FUNC(intPnt)
        Next

        ' ファンクションキー表示
        CntFP.cntsubFP_Disp(1)

        ' The grid is hidden while it is bound and resized, then shown again; more than 14 rows
        ' gives width 791, so 15 rows gives 791 and 14 rows gives 773.
        dgvRireki.Visible = False
        dgvRireki.DataSource = gdtbMain
        If gdtbMain.Rows.Count > 14 Then
            dgvRireki.Width = 791
        Else
            dgvRireki.Width = 773
        End If
        dgvRireki.Visible = True
        dgvRireki.Focus()
        dgvRireki.ReadOnly = True

    End Sub

    Private Sub FrmMT5032_履歴表示_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Only F1 to F12 pass; subtracting Keys.F1 and adding 1 turns F1 into 1 and F7 into 7,
        ' matching the C_F constants.
        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F12 Then
            CntFP.cntFkey_Down_Chk(e.KeyCode - System.Windows.Forms.Keys.F1 + 1)
        End If

    End Sub

    'Ｆキー制御
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        ' A new print dialog is built on every key event, even for keys that never show it.
        Dim wGFrmPrint As New mFrmRptPrint
        Dim rtn As Integer

        Select Case e
            Case C_F終了
                Me.Close()
            Case C_F印刷

                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()
                ' Each branch sets gintPrintType before ShowDialog: 1 here, 2 for F6 and 3 for F7.
                gintPrintType = 1

                wGFrmPrint.ShowDialog()
                wGFrmPrint.Dispose()
                wGFrmPrint = Nothing
            Case C_F即印刷

                ' メッセージ抽出・表示
                With gobjCommDB
                    ' Message 24 is shown before the dialog and message 25 after it; each replaces
                    ' the text only when FncGET_MSG returns True.
                    If .FncGET_MSG(24, 24) = True Then CntFP.mcntFPstrMsg = .mstrMsg_1
                End With

                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()
                gintPrintType = 2

                wGFrmPrint.ShowDialog()
                wGFrmPrint = Nothing

                ' メッセージ抽出・表示
                With gobjCommDB
                    If .FncGET_MSG(25, 25) = True Then CntFP.mcntFPstrMsg = .mstrMsg_1
                End With

                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()
            Case C_FＰＤＦ

                ' メッセージ抽出・表示
                With gobjCommDB
                    ' Message 28 is drawn and refreshed before the write starts, so it stays
                    ' visible while pfcCSV_Write_Main runs.
                    If .FncGET_MSG(28, 28) = True Then CntFP.mcntFPstrMsg = .mstrMsg_1
                End With

                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()

                ' ＰＤＦ書き出し
                rtn = subPDFFile_Out()

                ' The print dialog, and message 29 below, follow only when the write status is 0. Any
                ' other status leaves its message on the gFrmプリント範囲 panel.
                If rtn = 0 Then
                    ' プリントパラメータ用アドレス設定
                    gintPrintType = 3
                    ' プリント選択画面へ遷移（ＰＤＦ選択時）
                    wGFrmPrint.ShowDialog()
                    wGFrmPrint = Nothing
                End If

                ' メッセージ抽出・表示
                With gobjCommDB
                    ' With rtn at 0, message 29 also goes on this form's panel, besides the copy
                    ' subPDFFile_Out put on gFrmプリント範囲.
                    If rtn = 0 AndAlso .FncGET_MSG(29, 29) = True Then CntFP.mcntFPstrMsg = .mstrMsg_1
                End With

                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()

            Case Else
        End Select

    End Sub

    ' ＰＤＦ書き出し
    Private Function subPDFFile_Out() As Integer

        ' All output settings must be on gobjCommDB before pfcCSV_Write_Main runs; the title and
        ' the file name both drop full-width and half-width spaces from gHeaderTitle.
        With gobjCommDB

            ' 書き込みタイトル
            .mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"

            .mstrCSV_Write_Path = gstrIniPDF_PATH

            .mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"

            .mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"

            .mstrCSV_Write_Filter_Chk = ".PDF"

            .pfcCSV_Write_Main()

        End With

        Dim strFileName As String

        strFileName = gobjCommDB.mstrCSV_Write_File_Name

        ' Status 0 maps to message 29, 1 to 21, 2 to 23 and any other value to 20.
        Select Case gobjCommDB.mintCSV_Write_Status
            Case 0
                With gobjCommDB
                    If .FncGET_MSG(29, 29) = True Then gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case 1
                With gobjCommDB
                    If .FncGET_MSG(21, 21) = True Then gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case 2
                With gobjCommDB
                    If .FncGET_MSG(23, 23) = True Then gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case Else
                With gobjCommDB
                    If .FncGET_MSG(20, 20) = True Then gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
        End Select

        ' The status is returned unchanged, and the caller opens the dialog only when it is 0.
        Return gobjCommDB.mintCSV_Write_Status
    End Function

End Class
