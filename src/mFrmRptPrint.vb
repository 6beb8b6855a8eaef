Imports System.Drawing.Printing
Imports System.IO
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

''' <summary>
''' 履歴の帳票。gintPrintType 1 画面表示、2 即印字、3 ＰＤＦ書出し。三つとも fnc頁画像 で頁を描く。
''' </summary>
Public Class mFrmRptPrint
    Inherits Form

    Public Const C_頁行数 As Integer = 40     '1頁の明細行数 (A4縦)
    Private Const C_F戻る As Integer = 1
    Private Const C_F前頁 As Integer = 3
    Private Const C_F次頁 As Integer = 4
    Private Const C_F印刷 As Integer = 6

    Friend WithEvents CntHP As New cntHaedPanel86.cntHeadPanel86
    Friend WithEvents CntFP As New cntFkeyPanel86.cntFkeyPanel86
    Friend WithEvents pdcRpt As New PrintDocument
    Dim ppcRpt As New PrintPreviewControl
    Dim pnlRpt As New Panel

    ''' <summary>
    ''' mintPage is the number of the page fnc頁画像 drew last, and 0 means the next draw is page 1.
    ''' PrintPage sets it back to 0 after the last page, so a later preview or print starts again
    ''' from page 1.
    ''' </summary>
    Dim mintPage As Integer
    Dim mintPageMax As Integer

    ' 印字列 (gdtbMain の列名・書式・幅 1/100インチ)
    Dim mstr列() As String = {"DATE", "KUBNNm", "DENP", "TENPO", "S_KOSU", "I_KOSU", "U_KOSU", "R_KOSU", "Z_KOSU", "SUB"}
    ''' <summary>
    ''' "0000/00/00" turns an eight-digit number such as 12345678 into "1234/56/78". "#" prints a
    ''' zero as an empty string, so zero quantities come out blank. Z_KOSU uses "0", so its zero is
    ''' still printed.
    ''' </summary>
    Dim mstr書式() As String = {"0000/00/00", "", "########", "", "#", "#", "#", "#", "0", ""}
    ''' <summary>
    ''' The widths add up to 755. Starting at x = 40, the last column ends at 795, inside the 827
    ''' width of an A4 page.
    ''' </summary>
    Dim mint幅() As Integer = {75, 100, 60, 110, 55, 55, 55, 55, 60, 130}

    Public Sub New()
        ClientSize = New Size(792, 566)
        ControlBox = False
        KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen
        Text = gstrPGMID & "印刷"
        CntHP.Size = New Size(792, 80)
        CntFP.SetBounds(0, 468, 792, 100)
        ' 一頁を幅いっぱいに出し、パネルで上下にスクロール
        pnlRpt.SetBounds(0, 80, 792, 388)
        pnlRpt.AutoScroll = True
        ppcRpt.SetBounds(0, 0, 772, 1090)
        ' Mono は Rows+1 段を並べるので 0 で一段にする
        If Type.GetType("Mono.Runtime") IsNot Nothing Then ppcRpt.Rows = 0
        pnlRpt.Controls.Add(ppcRpt)
        Controls.AddRange(New Control() {pnlRpt, CntHP, CntFP})
    End Sub

    Private Sub mFrmRptPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' For example, 85 rows / 40 = 2.125, which rounds up to 3 pages. With no rows, Max(1, 0)
        ' gives one page that holds only the conditions and the heading line.
        mintPageMax = Math.Max(1, Math.Ceiling(gdtbMain.Rows.Count / C_頁行数))
        If Len(gstrPrinterNm) > 0 Then pdcRpt.PrinterSettings.PrinterName = gstrPrinterNm

        ' 即印字・ＰＤＦは画面を出さずに ShowDialog を終える (ウィンドウマネージャーの下では Load 中の Close では終わらない)
        Select Case gintPrintType
            Case 2
                sub印刷()
                Me.DialogResult = DialogResult.OK
            Case 3
                subPDF_Out()
                Me.DialogResult = DialogResult.OK
        End Select

    End Sub

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' ヘッダーは範囲画面と同じ、F1 戻る
        sub子画面パネル_Init(CntHP, CntFP)

        CntFP.mcntFPintF_FUNC(3) = True
        CntFP.mcntFPstrL_NAME(3) = "F3"
        CntFP.mcntFPstrB_NAME(3) = "前頁"
        CntFP.mcntFPcolBColor(3) = gcolB表示
        CntFP.mcntFPcolFColor(3) = gcolF表示

        CntFP.mcntFPintF_FUNC(4) = True
        CntFP.mcntFPstrL_NAME(4) = "F4"
        CntFP.mcntFPstrB_NAME(4) = "次頁"
        CntFP.mcntFPcolBColor(4) = gcolB表示
        CntFP.mcntFPcolFColor(4) = gcolF表示

        CntFP.mcntFPintF_FUNC(6) = True
        CntFP.mcntFPstrL_NAME(6) = "F6"
        CntFP.mcntFPstrB_NAME(6) = "印刷"
        CntFP.mcntFPcolBColor(6) = gcolB即印字
        CntFP.mcntFPcolFColor(6) = gcolF即印字
        CntFP.cntsubFP_Disp(1)

        ' プレビュー作成中の状況表示が閉じた後、この画面に戻す
        ppcRpt.Document = pdcRpt
        ppcRpt.Refresh()
        Me.Activate()

    End Sub

    Private Sub mFrmRptPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F12 Then
            CntFP.cntFkey_Down_Chk(e.KeyCode - System.Windows.Forms.Keys.F1 + 1)
        End If

        ' PageUp/PageDown で頁内をスクロール
        If e.KeyCode = Keys.PageDown Or e.KeyCode = Keys.PageUp Then
            ' AutoScrollPosition reads back as negative offsets but is set with positive ones,
            ' hence the negation. For example, when scrolled 300 down it reads -300, so PageDown
            ' sets 600.
            pnlRpt.AutoScrollPosition = New Point(0, -pnlRpt.AutoScrollPosition.Y + IIf(e.KeyCode = Keys.PageDown, 300, -300))
        End If

    End Sub

    'Ｆキー制御
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        Select Case e
            Case C_F戻る
                Me.Close()
            Case C_F前頁
                ' StartPage is zero-based, so it is kept between 0 and mintPageMax - 1. At either
                ' end a further key press leaves the page unchanged.
                ppcRpt.StartPage = Math.Max(ppcRpt.StartPage - 1, 0)
                ' Each page change scrolls back to the top of the newly shown page.
                pnlRpt.AutoScrollPosition = Point.Empty
            Case C_F次頁
                ppcRpt.StartPage = Math.Min(ppcRpt.StartPage + 1, mintPageMax - 1)
                pnlRpt.AutoScrollPosition = Point.Empty
            Case C_F印刷
                sub印刷()
                With gobjCommDB
                    ' Message 25 is fetched into both slots, and only mstrMsg_1 is shown. If it is
                    ' not found, the panel message stays as it was.
                    If .FncGET_MSG(25, 25) = True Then CntFP.mcntFPstrMsg = .mstrMsg_1
                End With
                CntFP.cntsubFP_Disp(5)
        End Select

    End Sub

    ' 印刷・プレビューの頁。libgdiplus は印刷面で文字の位置・大きさが線とずれるので、頁は画像にして貼る
    Private Sub pdcRpt_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles pdcRpt.PrintPage

        Using bmp As Bitmap = fnc頁画像()
            ' 827 x 1169 hundredths of an inch is the A4 sheet, so the 150 dpi bitmap is scaled to
            ' fill the page exactly.
            e.Graphics.DrawImage(bmp, 0, 0, 827, 1169)
        End Using
        ' Each call has already advanced mintPage. When it reaches mintPageMax, the job ends and
        ' the counter is reset for the next preview or print.
        e.HasMorePages = mintPage < mintPageMax
        If Not e.HasMorePages Then mintPage = 0

    End Sub

    ' 次の頁を A4 150dpi の画像に描く (単位 1/100インチ。100dpi の画像として 1.5 倍に拡大)
    Private Function fnc頁画像() As Bitmap

        ' 1240 x 1754 pixels is A4 (8.27 x 11.69 inches) at 150 pixels per inch.
        Dim bmp As New Bitmap(1240, 1754)
        Dim g As Graphics
        Dim fnt As New Font("IPAGothic", 8)
        Dim fntT As New Font("IPAGothic", 14)
        Dim x As Integer
        Dim y As Integer = 100
        Dim i As Integer
        Dim strText() As String

        bmp.SetResolution(100, 100)
        g = Graphics.FromImage(bmp)
        g.Clear(Color.White)
        ' At 100 dpi with a 1.5 scale, one drawing unit covers 1.5 pixels, which is 1/100 inch at
        ' 150 dpi. For example, 827 x 1.5 = 1240.5, the bitmap width.
        g.ScaleTransform(1.5, 1.5)
        mintPage += 1

        ' The title is centred on x = 413, half of the 827 page width. The page number is
        ' right-aligned at 770.
        g.DrawString(gHeaderTitle, fntT, Brushes.Black, 413 - g.MeasureString(gHeaderTitle, fntT).Width / 2, 40)
        strText = New String() {mintPage & " / " & mintPageMax & " 頁"}
        g.DrawString(strText(0), fnt, Brushes.Black, 770 - g.MeasureString(strText(0), fnt).Width, 50)

        ' 履歴表示画面の条件
        With gFrm履歴表示
            strText = New String() {.lblHTENPO.Text & " " & .lblTenpoF.Text & " " & .lblTenpoFNm.Text, _
                .lblHBumon.Text & " " & .lblBumon.Text & " " & .lblBumonNm.Text, _
                .lblHSyohn.Text & " " & .lblSyohn.Text & " " & .lblSyohnNm.Text}
            ' Parts of these lines are added only when the matching labels are visible on the
            ' history screen, so the printed conditions follow what that screen shows.
            If .lblTenpoT.Visible Then strText(0) &= " ～ " & .lblTenpoT.Text & " " & .lblTenpoTNm.Text
            strText(0) &= "    " & .lblHDate.Text & " " & .lblDateF.Text & " ～ " & .lblDateT.Text
            If .lblMaker.Visible Then strText(1) &= "    " & .lblHMaker.Text & " " & .lblMaker.Text & " " & .lblMakerNM.Text
            If .lblHINCOSI.Visible Then strText(2) &= "  " & .lblHINCOSI.Text
        End With
        For i = 0 To 2
            g.DrawString(strText(i), fnt, Brushes.Black, 40, y)
            y += 20
        Next

        ' 見出し・明細 (先頭の一行が見出し。数値列は右寄せ、数量０は空白)
        y += 10
        With gudt帳票ヘッダー項目Data(1)
            strText = New String() {.mstrHeaderNm1, .mstrHeaderNm2, .mstrHeaderNm3, .mstrHeaderNm4, .mstrHeaderNm8, .mstrHeaderNm9, .mstrHeaderNm10, .mstrHeaderNm11, .mstrHeaderNm12, .mstrHeaderNm13}
        End With
        ' The loop starts one row before the page's first row, and the If below skips filling that
        ' extra pass. Its line therefore keeps the headings. For example, page 3 of 85 rows runs
        ' 79..84, giving the heading and then rows 80 to 84. Page 1 starts at -1.
        For intRow As Integer = (mintPage - 1) * C_頁行数 - 1 To Math.Min(mintPage * C_頁行数, gdtbMain.Rows.Count) - 1
            x = 40
            For i = 0 To 9
                If intRow >= (mintPage - 1) * C_頁行数 Then strText(i) = Format(gdtbMain.Rows(intRow)(mstr列(i)), mstr書式(i))
                strText(i) = Trim(strText(i))
                ' Formatted columns after the first are right-aligned, 8 units inside their right
                ' edge. DATE and unformatted text columns start 2 units from their left edge.
                g.DrawString(strText(i), fnt, Brushes.Black, x + If(i > 0 And mstr書式(i) <> "", mint幅(i) - 8 - g.MeasureString(strText(i), fnt).Width, 2), y + 4)
                x += mint幅(i)
            Next
            ' The line runs from 40 to the final x of 795, under every column.
            g.DrawLine(Pens.Black, 40, y + 22, x, y + 22)
            y += 22
        Next

        ' Only the Graphics is disposed here. The returned bitmap belongs to the caller, and both
        ' callers wrap it in Using.
        g.Dispose()
        Return bmp

    End Function

    ' 印刷 (プレビュー用の PrintController を一時差し替え)
    Private Sub sub印刷()

        Dim ctl As PrintController = pdcRpt.PrintController
        ' StandardPrintController prints without the default status dialog. The saved controller
        ' is put back so that later behaviour is as before.
        pdcRpt.PrintController = New StandardPrintController
        pdcRpt.Print()
        pdcRpt.PrintController = ctl

    End Sub

    ' ＰＤＦ書出し：頁の画像を PDF の頁に貼る
    Private Sub subPDF_Out()

        Dim pdf As New PdfDocument

        ' Do...Loop While runs the body at least once, which matches mintPageMax being at least 1.
        ' For example, three pages take three passes, since each fnc頁画像 call advances mintPage.
        Do
            Using bmp As Bitmap = fnc頁画像(), ms As New MemoryStream
                bmp.Save(ms, Imaging.ImageFormat.Png)
                ' The stream is rewound so that XImage reads the PNG from its start.
                ms.Position = 0
                Dim pg As PdfPage = pdf.AddPage()
                Using xg As XGraphics = XGraphics.FromPdfPage(pg)
                    ' The page image is stretched to the PDF page's own width and height in
                    ' points.
                    xg.DrawImage(XImage.FromStream(ms), 0, 0, pg.Width.Point, pg.Height.Point)
                End Using
            End Using
        Loop While mintPage < mintPageMax

        ' The output path is taken from gobjCommDB.mstrCSV_Write_File_Name, so it must be set
        ' before this form is opened with gintPrintType 3.
        pdf.Save(gobjCommDB.mstrCSV_Write_File_Name)

    End Sub

End Class
