Imports System.IO
Imports PdfSharp.Pdf.IO

''' <summary>The history screen's F5 表示, F6 即印字 and F7 ＰＤＦ through mFrmRptPrint.</summary>
<TestFixture>
Public Class PrintTests
    Inherits ProgramTest

    ''' <summary>
    ''' A fixed name in the temp folder, deleted before each test so that a file left from an
    ''' earlier run cannot pass it.
    ''' </summary>
    Private ReadOnly mstrPdf As String = Path.Combine(Path.GetTempPath(), "MT5032テスト.PDF")

    ''' <summary>The steps that show the history of the sample product, slip by slip, press key n there and then the given steps.</summary>
    Private Shared Function OnHistory(ByVal intKey As Integer, ByVal ParamArray steps() As Action) As Action()
        Dim lst As New List(Of Action) From {
            Sub()
                JobTests.SetRange(JobTests.C_商品)
                gFrmプリント範囲.rbn1_1.Checked = True
                PressKey(12)
            End Sub,
            Sub()
                WaitUntil(gFrm履歴表示.Visible)
                gFrm履歴表示.CntFP.cntFkey_Down_Chk(intKey)
            End Sub}
        lst.AddRange(steps)
        lst.Add(Sub()
                    WaitUntil(TypeOf TopForm() Is FrmMT5032_履歴表示)
                    gFrm履歴表示.CntFP.cntFkey_Down_Chk(1)
                End Sub)
        lst.Add(Sub() PressKey(1))
        Return lst.ToArray()
    End Function

    ''' <summary>
    ''' Mono's save dialog is known by its button labelled Save, and callers retry until it is up.
    ''' </summary>
    Private Shared Function SaveDialog() As Form
        Dim frm As Form = TopForm()
        WaitUntil(frm.Controls.OfType(Of Button).Any(Function(b) b.Text = "Save"))
        Return frm
    End Function

    <SetUp>
    Public Sub RemovePdf()
        File.Delete(mstrPdf)
    End Sub

    <Test>
    Public Sub F7WritesTheListAsAPdfOf40RowsAPage()
        Dim intRows As Integer
        RunProgram(OnHistory(7,
            Sub()
                Dim frm As Form = SaveDialog()
                ' The file-name box is the combo box holding the suggested .PDF name; replacing
                ' that text sets the target path.
                frm.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.EndsWith(".PDF")).Text = mstrPdf
                frm.Controls.OfType(Of Button).Single(Function(b) b.Text = "Save").PerformClick()
            End Sub,
            Sub()
                WaitUntil(TypeOf TopForm() Is FrmMT5032_履歴表示)
                intRows = gdtbMain.Rows.Count
                Assert.That(gFrm履歴表示.CntFP.mcntFPstrMsg, [Is].EqualTo("ＰＤＦファイルの書き出しが終了しました。"))
            End Sub))
        ' More rows than one page holds, so a page break is exercised; for example, 95 rows at 40
        ' a page give 3 pages.
        Assert.That(intRows, [Is].GreaterThan(mFrmRptPrint.C_頁行数))
        Assert.That(PdfReader.Open(mstrPdf, PdfDocumentOpenMode.Import).PageCount,
                    [Is].EqualTo(Math.Ceiling(intRows / mFrmRptPrint.C_頁行数)))
    End Sub

    <Test>
    Public Sub F6PrintsTheListOnThePrinterAndGoesBackWithMessage25()
        ' The printer stand-in (cups-pdf) writes each job into ~/PDF.
        Dim strDir As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Directory.CreateDirectory(strDir)
        ' The files are counted first, so that only a job added by this test satisfies the check.
        Dim intJobs As Integer = Directory.GetFiles(strDir).Length
        RunProgram(OnHistory(6,
            Sub()
                WaitUntil(TypeOf TopForm() Is FrmMT5032_履歴表示)
                Assert.That(gFrm履歴表示.CntFP.mcntFPstrMsg, [Is].EqualTo("印刷が終了しました。"))
            End Sub))
        ' Waits up to 60 × 500 ms = 30 s for the spooler to write the job out.
        For i As Integer = 1 To 60
            If Directory.GetFiles(strDir).Length > intJobs Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.That(Directory.GetFiles(strDir).Length, [Is].EqualTo(intJobs + 1), "one job printed")
    End Sub

    <Test>
    Public Sub F7CancelledWritesNothingAndShowsMessage21()
        RunProgram(OnHistory(7,
            Sub()
                SaveDialog().Controls.OfType(Of Button).Single(Function(b) b.Text = "Cancel").PerformClick()
            End Sub,
            Sub()
                WaitUntil(TypeOf TopForm() Is FrmMT5032_履歴表示)
                ' The cancel message goes to the print-range screen's key panel, while the history
                ' screen must not show the done message.
                Assert.That(gFrmプリント範囲.CntFP.mcntFPstrMsg, [Is].EqualTo("ファイルの書き出しを取り消しました。"))
                Assert.That(gFrm履歴表示.CntFP.mcntFPstrMsg, [Is].Not.EqualTo("ＰＤＦファイルの書き出しが終了しました。"))
            End Sub))
        Assert.That(File.Exists(mstrPdf), [Is].False)
    End Sub

    <Test>
    Public Sub F5ShowsThePagesOnScreenAndF1GoesBack()
        RunProgram(OnHistory(5,
            Sub()
                Dim frm As Form = TopForm()
                WaitUntil(TypeOf frm Is mFrmRptPrint)
                ' The preview sits inside the form's single panel and must have a document bound
                ' to it.
                Assert.That(frm.Controls.OfType(Of Panel).Single().Controls.OfType(Of PrintPreviewControl).Single().Document, [Is].Not.Null)
                CType(frm, mFrmRptPrint).CntFP.cntFkey_Down_Chk(1)
            End Sub))
    End Sub

End Class
