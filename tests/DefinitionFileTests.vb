Imports System.IO
Imports System.Text

<TestFixture>
Public Class DefinitionFileTests
    Inherits ProgramTest

    ''' <summary>
    ''' The file is read and written back in the same encoding, so the Japanese label is matched and
    ''' the rest of the file is kept as it was read.
    ''' </summary>
    Private ReadOnly Shift_JIS As Encoding = Encoding.GetEncoding("Shift_JIS")

    ''' <summary>
    ''' Collects the Text of ctl and of every control nested under it, depth first, so a label is
    ''' found however the screen nests it.
    ''' </summary>
    Private Shared Function TextsOf(ByVal ctl As Control) As List(Of String)
        Dim texts As New List(Of String) From {ctl.Text}
        For Each child As Control In ctl.Controls
            texts.AddRange(TextsOf(child))
        Next
        Return texts
    End Function

    <Test>
    Public Sub AnEditedLabelInTheDefinitionFileShowsAtTheNextStart()
        ' The SetUp has removed any definition file, so this run, which only ends with F1, leaves
        ' the default one behind to be edited.
        RunProgram(Sub() PressKey(1))
        Dim strXml As String = File.ReadAllText(DefinitionFile, Shift_JIS)
        File.WriteAllText(DefinitionFile, strXml.Replace("店舗コード*:", "店番号*:"), Shift_JIS)

        RunProgram(
            Sub()
                ' Item 1 holds the store label, and Trim drops the padding that follows a label in
                ' the file.
                Assert.That(gudt項目Data(1).mstrName.Trim, [Is].EqualTo("店番号*:"))
                Assert.That(TextsOf(gFrmプリント範囲).Any(Function(t) t.Contains("店番号")), [Is].True)
            End Sub,
            Sub() PressKey(1))
    End Sub

    <Test>
    Public Sub ADefinitionFileThatIsNotXmlShowsMessage90AndEnds()
        ' Any text that does not parse as XML will do, and it must be reported before the
        ' print-range screen is shown.
        File.WriteAllText(DefinitionFile, "not a definition", Shift_JIS)
        Dim strShown As String = ""
        RunProgram(
            Sub()
                Dim box As Form = TopForm()
                strShown = MessageText(box)
                ' The message comes up while the print-range screen is still hidden.
                Assert.That(gFrmプリント範囲.Visible, [Is].False)
                box.Close()
            End Sub)
        Assert.That(strShown, Does.Contain("画面定義ファイルが読めません。"))
        Assert.That(gFrmプリント範囲, [Is].Null, "the program ended")
    End Sub

End Class
