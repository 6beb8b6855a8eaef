' Stand-in for the suite's two aggregation dialogs: Frm集計明細 (summary) and Frmモニター明細 (slip detail).

''' <summary>What both dialogs share: the filters, the pick lists and the progress window.</summary>
Public MustInherit Class Frm集計Base
    Inherits Form
    Public gcnnMate As NpgsqlConnection
    Public gintBaraType As Integer
    Public gPara基本(30) As udtPara基本
    Public gblnCancel As Boolean
    Public gstrHINBANFrom, gstrHINBANTo As String
    Public mblnTenpoFree, mblnBumonFree, mblnMakerFree As Boolean
    Public mudtTENPO_SET(), mudtBUMON_SET(), mudtMAKER_SET() As Integer
    Public mintTENPO_Free_MAX, mintBUMON_Free_MAX, mintMAKER_Free_MAX As Integer
    Protected mdtbOut As New DataTable
    Private pbr As New ProgressBar With {.Maximum = 2, .Bounds = New Rectangle(10, 35, 180, 20)}
    Private lbl As New Label With {.Bounds = New Rectangle(10, 10, 270, 20)}
    Private WithEvents btn中止 As New Button With {.Text = "中止", .Bounds = New Rectangle(200, 33, 80, 25)}

    ''' <summary>The query text; it adds its own parameters to cmd.</summary>
    Protected MustOverride Function fncSQL(ByVal cmd As NpgsqlCommand) As String

    Public Sub New()
        Text = "集計中"
        ClientSize = New Size(290, 70)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ControlBox = False
        Controls.AddRange({lbl, pbr, btn中止})
        subPara_new()
    End Sub

    Public Overridable Sub subPara_new()
        ReDim gPara基本(30)
        For i As Integer = 0 To 30
            gPara基本(i).intGroup = -1
        Next
        mblnTenpoFree = False
        mblnBumonFree = False
        mblnMakerFree = False
        mudtTENPO_SET = New Integer() {}
        mudtBUMON_SET = New Integer() {}
        mintTENPO_Free_MAX = 0
        mintBUMON_Free_MAX = 0
        gstrHINBANFrom = ""
        gstrHINBANTo = ""
        gblnCancel = False
        mdtbOut.Reset()
    End Sub

    ' Shown is raised only once per form, so each ShowDialog is caught here.
    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then BeginInvoke(New MethodInvoker(AddressOf sub実行))
    End Sub

    ''' <summary>Runs the query with the window painted; a cancel clicked meanwhile drops the rows.</summary>
    Private Sub sub実行()
        pbr.Value = 0
        lbl.Text = "データを集計中です。"
        Refresh()
        Application.DoEvents()
        If Not gblnCancel Then
            Using cmd As New NpgsqlCommand("", gcnnMate)
                cmd.CommandText = fncSQL(cmd)
                pbr.Value = 1
                Refresh()
                Using da As New NpgsqlDataAdapter(cmd)
                    da.Fill(mdtbOut)
                End Using
            End Using
            pbr.Value = 2
            lbl.Text = mdtbOut.Rows.Count & " 件"
            Refresh()
            Application.DoEvents()
        End If
        If gblnCancel Then mdtbOut.Clear() Else Close()
    End Sub

    Private Sub btn中止_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn中止.Click
        gblnCancel = True
        ' Ends ShowDialog even while the window is still being shown (Close does not, under a window manager)
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The filters as a WHERE clause on d (s_date, tenpo, jan); the product-master filters go
    ''' through the company record (store 0) of the product. blnDate False leaves the date out.
    ''' </summary>
    Protected Function fncWhere(ByVal cmd As NpgsqlCommand, ByVal blnDate As Boolean) As String
        Dim intSlot() As Integer = {1, 3, 10, 6, 8, 27, 28}
        Dim strCol() As String = {"d.s_date", "d.tenpo", "d.jan", "m.bumon", "m.maker", "m.colono", "m.sizeno"}
        Dim strWhere As String = " WHERE TRUE"
        Dim strM As String = ""
        Dim strAnd As String

        For i As Integer = 0 To 6
            With gPara基本(intSlot(i))
                If .blnWhereFlag And (blnDate Or i <> 0) And Not (i = 1 And mblnTenpoFree) And Not (i = 3 And mblnBumonFree) And Not (i = 4 And mblnMakerFree) Then
                    strAnd = " AND " & strCol(i) & " BETWEEN @f" & i & " AND @t" & i
                    If i < 3 Then strWhere &= strAnd Else strM &= strAnd
                    cmd.Parameters.AddWithValue("f" & i, .lngFrom)
                    cmd.Parameters.AddWithValue("t" & i, .lngTo)
                End If
            End With
        Next
        If mblnTenpoFree Then
            strWhere &= " AND d.tenpo = ANY(@ts)"
            cmd.Parameters.AddWithValue("ts", mudtTENPO_SET.Take(mintTENPO_Free_MAX).ToArray())
        End If
        If mblnBumonFree Then
            strM &= " AND m.bumon = ANY(@bs)"
            cmd.Parameters.AddWithValue("bs", mudtBUMON_SET.Take(mintBUMON_Free_MAX).ToArray())
        End If
        If mblnMakerFree Then
            strM &= " AND m.maker = ANY(@ms)"
            cmd.Parameters.AddWithValue("ms", mudtMAKER_SET.Take(mintMAKER_Free_MAX).Select(Function(n) CLng(n)).ToArray())
        End If
        If gPara基本(26).blnWhereFlag Then
            strM &= " AND m.hinban BETWEEN @h1 AND @h2"
            cmd.Parameters.AddWithValue("h1", gstrHINBANFrom)
            cmd.Parameters.AddWithValue("h2", gstrHINBANTo)
        End If
        If strM <> "" Then strWhere &= " AND EXISTS (SELECT 1 FROM syohn m WHERE m.tenpo = 0 AND m.cd = d.jan" & strM & ")"
        Return strWhere
    End Function
End Class

''' <summary>Summary: sums per group of date, store and product.</summary>
Public Class Frm集計明細
    Inherits Frm集計Base
    Public gintDataTableNo, gintTanaDate As Integer
    Public gPara取得(60) As udtPara取得
    Public gPara明細(2) As udtPara取得
    Public mblnSiireFree, mblnKisetuFree As Boolean
    Public mudtSIIRE_SET(), mudtKISETU_SET() As Integer
    Public mintSIIRE_Free_MAX, mintKISETU_Free_MAX As Integer

    Public ReadOnly Property gudtOutTable_1 As DataTable
        Get
            Return mdtbOut
        End Get
    End Property

    Public Overrides Sub subPara_new()
        MyBase.subPara_new()
        ReDim gPara取得(60)
        ReDim gPara明細(2)
    End Sub

    ''' <summary>
    ''' All slips as one set d (date, store, product, item k, quantity, weight w). Rows before the
    ''' date From with a weight give TOT1_KOSU; rows in the range give the sales and the count
    ''' differences.
    ''' </summary>
    Protected Overrides Function fncSQL(ByVal cmd As NpgsqlCommand) As String
        Dim strGrp As New List(Of String)
        Dim strVal As New List(Of String)

        For Each i As Integer In {1, 3, 10}.Where(Function(n) gPara基本(n).intGroup >= 0).OrderBy(Function(n) gPara基本(n).intGroup)
            strGrp.Add(If(i = 1, "d.s_date", If(i = 3, "d.tenpo", "d.jan")))
            strVal.Add(strGrp.Last & If(i = 1, " AS gdate", If(i = 3, " AS gtenpo", " AS gsyohn")))
        Next
        For Each k As Integer In {1, 7, 8, 11}
            cmd.Parameters.AddWithValue("w" & k, If(gPara取得(41).blnGetFlag And gPara取得(k).blnGetFlag, gPara取得(k).intTotal41, 0))
        Next
        If gPara取得(41).blnGetFlag Then strVal.Add("SUM(CASE WHEN d.s_date < @df THEN d.kosu * d.w ELSE 0 END) AS tot1_kosu")
        If gPara取得(51).blnGetFlag Then strVal.Add("SUM(CASE WHEN d.s_date >= @df AND d.k = 11 THEN d.kosu ELSE 0 END) AS uriall_kosu")
        If gPara取得(3).blnGetFlag Then strVal.Add("SUM(CASE WHEN d.s_date >= @df AND d.k = 8 THEN d.kosu ELSE 0 END) AS zai_r_kosu")
        cmd.Parameters.AddWithValue("u", gPara取得(51).blnGetFlag)
        cmd.Parameters.AddWithValue("r", gPara取得(3).blnGetFlag)
        With gPara基本(1)
            cmd.Parameters.AddWithValue("df", If(.blnWhereFlag, .lngFrom, 0))
            cmd.Parameters.AddWithValue("dt", If(.blnWhereFlag, .lngTo, 99999999))
        End With

        Return "SELECT " & String.Join(", ", strVal) & " FROM (" &
            "SELECT s_date, tenpo, jan, 1 AS k, kosu, @w1 AS w FROM siire_den UNION ALL " &
            "SELECT s_date, tenpo, jan, 7, kosu, @w7 FROM idou_den UNION ALL " &
            "SELECT t_date, tenpo, jan, 8, kosu, @w8 FROM tana_sabun UNION ALL " &
            "SELECT s_date, tenpo, jan, 11, kosu, @w11 FROM uri_den) d" & fncWhere(cmd, False) &
            " AND (d.s_date < @df AND d.w <> 0 OR d.s_date BETWEEN @df AND @dt AND (d.k = 11 AND @u OR d.k = 8 AND @r))" &
            " GROUP BY " & String.Join(", ", strGrp) & " ORDER BY " & String.Join(", ", strGrp)
    End Function
End Class

''' <summary>Slip detail: the slips of one table (gintTABLE 36 purchases, 38 transfers, 34 sales).</summary>
Public Class Frmモニター明細
    Inherits Frm集計Base
    Public gintTABLE As Integer
    Public gblnGeT明細, gblnGet合計, gblnFrmDisp As Boolean
    Public gPara取得M(30) As udtPara取得

    Public ReadOnly Property gdtbOutTableM As DataTable
        Get
            Return mdtbOut
        End Get
    End Property

    Public Overrides Sub subPara_new()
        MyBase.subPara_new()
        ReDim gPara取得M(30)
        gblnGeT明細 = False
        gblnGet合計 = False
        gblnFrmDisp = False
    End Sub

    Protected Overrides Function fncSQL(ByVal cmd As NpgsqlCommand) As String
        Return "SELECT s_date, kubn, denp, tenpo, jan, kosu, " &
            If(gintTABLE = 36, "siire, ddate FROM siire_den", If(gintTABLE = 38, "aten FROM idou_den", "kyaku FROM uri_den")) &
            " d" & fncWhere(cmd, True) & " ORDER BY s_date, tenpo, denp"
    End Function
End Class
