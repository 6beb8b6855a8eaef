' SKELETON - to be written: stand-ins for the suite's two aggregation dialogs.
Public Class Frm集計明細
    Inherits Form
    Public gcnnMate As NpgsqlConnection
    Public gintDataTableNo, gintBaraType, gintTanaDate As Integer
    Public gPara基本(30) As udtPara基本
    Public gPara取得(60) As udtPara取得
    Public gPara明細(2) As udtPara取得
    Public gblnCancel As Boolean
    Public gudtOutTable_1 As New DataTable
    Public gstrHINBANFrom, gstrHINBANTo As String
    Public mblnTenpoFree, mblnBumonFree, mblnSiireFree, mblnMakerFree, mblnKisetuFree As Boolean
    Public mudtTENPO_SET(), mudtBUMON_SET(), mudtSIIRE_SET(), mudtMAKER_SET(), mudtKISETU_SET() As Integer
    Public mintTENPO_Free_MAX, mintBUMON_Free_MAX, mintSIIRE_Free_MAX, mintMAKER_Free_MAX, mintKISETU_Free_MAX As Integer
    Public Sub subPara_new()
    End Sub
End Class

Public Class Frmモニター明細
    Inherits Form
    Public gcnnMate As NpgsqlConnection
    Public gintBaraType, gintTABLE As Integer
    Public gblnGeT明細, gblnGet合計, gblnFrmDisp As Boolean
    Public gPara基本(30) As udtPara基本
    Public gPara取得M(30) As udtPara取得
    Public gblnCancel As Boolean
    Public gdtbOutTableM As New DataTable
    Public Sub subPara_new()
    End Sub
End Class
