Imports System.Xml.Serialization

''' <summary>
''' 設定画面。画面定義のプリンターを選び、F12 で画面定義ファイルに保存する。空欄は通常使うプリンター。
''' </summary>
Public Class FrmMT5032_設定
    Inherits Form

    Private Const C_F戻る As Integer = 1
    Private Const C_F保存 As Integer = 12

    Friend WithEvents CntHP As New cntHaedPanel86.cntHeadPanel86
    Friend WithEvents CntFP As New cntFkeyPanel86.cntFkeyPanel86
    Dim lblPrinter As New Label
    Dim cmbPrinter As New ComboBox

    Public Sub New()
        ClientSize = New Size(792, 566)
        ControlBox = False
        KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen
        Text = gstrPGMID & "設定"
        CntHP.Size = New Size(792, 80)
        CntFP.SetBounds(0, 468, 792, 100)
        lblPrinter.SetBounds(100, 200, 120, 20)
        lblPrinter.Text = "プリンター :"
        lblPrinter.TextAlign = ContentAlignment.MiddleRight
        cmbPrinter.SetBounds(220, 200, 300, 20)
        cmbPrinter.DropDownStyle = ComboBoxStyle.DropDownList
        ' The blank first entry lets an empty setting be selected and saved. An empty
        ' gstrPrinterNm makes mFrmRptPrint_Load leave the PrintDocument on its default printer.
        cmbPrinter.Items.Add("")
        For Each strNm As String In Printing.PrinterSettings.InstalledPrinters
            cmbPrinter.Items.Add(strNm)
        Next
        ' A name that is not among the installed printers matches no item, so the list keeps no
        ' selection. Its Text is then empty, and F12 would save a blank name.
        cmbPrinter.SelectedItem = mFrmMT5032.mXml画面定義.Xmlプリンター
        Controls.AddRange(New Control() {lblPrinter, cmbPrinter, CntHP, CntFP})
    End Sub

    Private Sub FrmMT5032_設定_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' ヘッダーは範囲画面と同じ、F1 戻る
        sub子画面パネル_Init(CntHP, CntFP)

        ' The F12 key is set only after sub子画面パネル_Init, because that call runs mcntFP_Init first.
        ' cntsubFP_Disp(1) then shows F1 and F12 together.
        CntFP.mcntFPintF_FUNC(12) = True
        CntFP.mcntFPstrL_NAME(12) = "F12"
        CntFP.mcntFPstrB_NAME(12) = "保存"
        CntFP.mcntFPcolBColor(12) = Color.White
        CntFP.mcntFPcolFColor(12) = Color.Black
        CntFP.cntsubFP_Disp(1)

        cmbPrinter.Focus()

    End Sub

    Private Sub FrmMT5032_設定_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F12 Then
            ' Keys.F1 to Keys.F12 are consecutive values, so each key maps to its number. For
            ' example, F12 - F1 + 1 = 12 = C_F保存.
            CntFP.cntFkey_Down_Chk(e.KeyCode - System.Windows.Forms.Keys.F1 + 1)
        End If

    End Sub

    'Ｆキー制御
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        Select Case e
            Case C_F戻る
                Me.Close()
            Case C_F保存
                ' 画面定義ファイルへ書き込み (subXML_NoFile と同じ形式)
                gstrPrinterNm = cmbPrinter.Text
                ' gstrPrinterNm is updated along with the in-memory definition. A report opened
                ' afterwards therefore uses the new printer without rereading the file.
                mFrmMT5032.mXml画面定義.Xmlプリンター = gstrPrinterNm
                ' False overwrites the whole file, not appends to it. Every field of mXml画面定義 is
                ' written back as it is held in memory, so changes made elsewhere in memory are
                ' saved too.
                Using XMLWriter As New System.IO.StreamWriter(gstrAPL_PATH & gFrmプリント範囲.mstr画面定義_File, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    Dim serializer As New XmlSerializer(GetType(mFrmMT5032.XmlData))
                    serializer.Serialize(XMLWriter, mFrmMT5032.mXml画面定義)
                End Using

                ' Header slot 11 shows the printer. sub子画面パネル_Init copies slots 0 to 11 from this
                ' header, so screens opened later show the new name as well.
                gFrmプリント範囲.CntHP.mcntHP_NAME(11) = gstrPrinterNm
                gFrmプリント範囲.CntHP.mcntHP_Disp()
                Me.Close()
        End Select

    End Sub

End Class
