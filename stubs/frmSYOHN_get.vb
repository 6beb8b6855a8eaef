' Stand-in for the suite's product search screen (frmSYOHN_get): Enter or a double click picks a product.
Namespace frmSYOHN_get
    Public Structure udt検索項目
        Dim gintSet As Integer
        Dim mlngInitFrom As Long
        Dim mlngInitTo As Long
    End Structure

    Public Class mFrmSYOHN_Get
        Inherits Form
        Public CommDB As clsCommDB
        Public intInkaisya As Integer
        Public In検索項目() As udt検索項目
        Public intInTENPO As Integer
        Public blnOutFLAG As Boolean
        Public lngOutJAN As Long

        Private WithEvents txt名称 As New TextBox With {.Dock = DockStyle.Top}
        Private WithEvents dgv商品 As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True,
            .AllowUserToAddRows = False, .RowHeadersVisible = False, .MultiSelect = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect}

        Private Sub mFrmSYOHN_Get_Load(sender As Object, e As EventArgs) Handles Me.Load
            Text = "商品検索"
            Size = New Size(640, 400)
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(dgv商品)
            Controls.Add(txt名称)
            sub一覧表示()
            ActiveControl = dgv商品
        End Sub

        ''' <summary>Products of the store range (store 0 included) and department range whose name holds the filter text.</summary>
        Private Sub sub一覧表示() Handles txt名称.TextChanged
            Dim strSQL As String = "SELECT DISTINCT ON (cd) cd AS ""商品コード"", nm AS ""商品名"", bumon AS ""部門"", ukin AS ""売価""" &
                " FROM syohn WHERE kaisya = @k AND (tenpo = 0 OR tenpo BETWEEN @tf AND @tt) AND strpos(nm, @nm) > 0"
            If In検索項目(2).gintSet = 1 Then strSQL &= " AND bumon BETWEEN @bf AND @bt"
            Dim dtb As New DataTable

            Using cmd As New NpgsqlCommand(strSQL & " ORDER BY cd, tenpo DESC", CommDB.mcnnMate)
                With cmd.Parameters
                    .AddWithValue("k", intInkaisya)
                    .AddWithValue("tf", In検索項目(1).mlngInitFrom)
                    .AddWithValue("tt", In検索項目(1).mlngInitTo)
                    .AddWithValue("nm", txt名称.Text)
                    .AddWithValue("bf", In検索項目(2).mlngInitFrom)
                    .AddWithValue("bt", In検索項目(2).mlngInitTo)
                End With
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    dtb.Load(rdr)
                End Using
            End Using
            dgv商品.DataSource = dtb
            dgv商品.AutoResizeColumns()
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Enter
                    sub選択()
                Case Keys.Escape
                    Close()
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
            Return True
        End Function

        Private Sub sub選択() Handles dgv商品.CellDoubleClick
            If dgv商品.CurrentRow Is Nothing Then Return
            blnOutFLAG = True
            lngOutJAN = CLng(dgv商品.CurrentRow.Cells(0).Value)
            Close()
        End Sub
    End Class
End Namespace
