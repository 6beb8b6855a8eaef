Imports System.IO
Imports System.Text

''' <summary>Shift+F5 設定: the definition's printer.</summary>
<TestFixture>
Public Class SettingsTests
    Inherits ProgramTest

    ''' <summary>Key 17, the printer PDF chosen, then key n on the settings screen.</summary>
    Private Shared Function ChoosePdfPrinter(ByVal intKey As Integer) As Action()
        ' Key 17 is the key panel's 設定 button, and its step waits until the settings screen is on
        ' top.
        Return {
            Sub() PressKey(17),
            Sub()
                Dim frm As Form = TopForm()
                WaitUntil(TypeOf frm Is FrmMT5032_設定)
                ' PDF must be one of the combo box's items for this selection to take hold.
                frm.Controls.OfType(Of ComboBox).Single().SelectedItem = "PDF"
                CType(frm, FrmMT5032_設定).CntFP.cntFkey_Down_Chk(intKey)
            End Sub}
    End Function

    <Test>
    Public Sub F12SavesThePrinterIntoTheDefinition_AndItIsThereAtTheNextStart()
        Dim steps As New List(Of Action)(ChoosePdfPrinter(12))
        steps.Add(Sub()
                      WaitUntil(TypeOf TopForm() Is Frmプリント範囲)
                      ' F12 stores the choice in the global printer name and shows it as header
                      ' item 11.
                      Assert.That(gstrPrinterNm, [Is].EqualTo("PDF"))
                      Assert.That(gFrmプリント範囲.CntHP.mcntHP_NAME(11), [Is].EqualTo("PDF"))
                      PressKey(1)
                  End Sub)
        RunProgram(steps.ToArray())
        ' The choice is saved into the definition file as well.
        Assert.That(File.ReadAllText(DefinitionFile, Encoding.GetEncoding("Shift_JIS")), Does.Contain("<Xmlプリンター>PDF</Xmlプリンター>"))
        ' A second start reads the printer back from the file.
        RunProgram(
            Sub() Assert.That(gFrmプリント範囲.CntHP.mcntHP_NAME(11), [Is].EqualTo("PDF")),
            Sub() PressKey(1))
    End Sub

    <Test>
    Public Sub F1LeavesThePrinterAsItWas()
        Dim steps As New List(Of Action)(ChoosePdfPrinter(1))
        steps.Add(Sub()
                      WaitUntil(TypeOf TopForm() Is Frmプリント範囲)
                      ' F1 leaves both the global printer name and the header item unset.
                      Assert.That(gstrPrinterNm, [Is].Empty)
                      Assert.That(gFrmプリント範囲.CntHP.mcntHP_NAME(11), [Is].Null.Or.Empty)
                      PressKey(1)
                  End Sub)
        RunProgram(steps.ToArray())
        ' F1 does not write the choice to the file either.
        Assert.That(File.ReadAllText(DefinitionFile, Encoding.GetEncoding("Shift_JIS")), Does.Not.Contain("<Xmlプリンター>PDF"))
    End Sub

End Class
