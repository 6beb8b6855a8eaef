<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMT5032_履歴表示
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.CntFP = New cntFkeyPanel86.cntFkeyPanel86
        Me.CntHP = New cntHaedPanel86.cntHeadPanel86
        Me.dgvRireki = New System.Windows.Forms.DataGridView
        Me.日付 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.区分 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KUBN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.伝票 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.店舗 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ＪＡＮ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.カラー = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.サイズ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.仕入 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.移動 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.売上 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ロス = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.在庫 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.備考 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JANNM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TENPOCD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblHTENPO = New System.Windows.Forms.Label
        Me.lblTenpoF = New System.Windows.Forms.Label
        Me.lblTenpoFNm = New System.Windows.Forms.Label
        Me.lblTenpoTNm = New System.Windows.Forms.Label
        Me.lblTenpoT = New System.Windows.Forms.Label
        Me.lblTenpoK = New System.Windows.Forms.Label
        Me.lblHDate = New System.Windows.Forms.Label
        Me.lblDateF = New System.Windows.Forms.Label
        Me.lblDateK = New System.Windows.Forms.Label
        Me.lblDateT = New System.Windows.Forms.Label
        Me.lblBumonNm = New System.Windows.Forms.Label
        Me.lblBumon = New System.Windows.Forms.Label
        Me.lblHBumon = New System.Windows.Forms.Label
        Me.lblSyohnNm = New System.Windows.Forms.Label
        Me.lblSyohn = New System.Windows.Forms.Label
        Me.lblHSyohn = New System.Windows.Forms.Label
        Me.lblHINCOSI = New System.Windows.Forms.Label
        Me.lblMakerNM = New System.Windows.Forms.Label
        Me.lblMaker = New System.Windows.Forms.Label
        Me.lblHMaker = New System.Windows.Forms.Label
        Me.lblUkin = New System.Windows.Forms.Label
        Me.lblDkin = New System.Windows.Forms.Label
        Me.lblDUkin = New System.Windows.Forms.Label
        CType(Me.dgvRireki, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 468)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(792, 100)
        Me.CntFP.TabIndex = 0
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(792, 80)
        Me.CntHP.TabIndex = 1
        '
        'dgvRireki
        '
        Me.dgvRireki.AllowUserToAddRows = False
        Me.dgvRireki.AllowUserToDeleteRows = False
        Me.dgvRireki.AllowUserToResizeColumns = False
        Me.dgvRireki.AllowUserToResizeRows = False
        Me.dgvRireki.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRireki.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dgvRireki.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvRireki.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.日付, Me.区分, Me.KUBN, Me.伝票, Me.店舗, Me.ＪＡＮ, Me.カラー, Me.サイズ, Me.仕入, Me.移動, Me.売上, Me.ロス, Me.在庫, Me.備考, Me.JANNM, Me.TENPOCD})
        Me.dgvRireki.Location = New System.Drawing.Point(0, 148)
        Me.dgvRireki.MultiSelect = False
        Me.dgvRireki.Name = "dgvRireki"
        Me.dgvRireki.ReadOnly = True
        Me.dgvRireki.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRireki.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.dgvRireki.RowHeadersVisible = False
        Me.dgvRireki.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvRireki.RowTemplate.Height = 21
        Me.dgvRireki.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRireki.Size = New System.Drawing.Size(790, 320)
        Me.dgvRireki.TabIndex = 2
        '
        '日付
        '
        Me.日付.DataPropertyName = "DATE"
        DataGridViewCellStyle21.Format = "0000/00/00"
        Me.日付.DefaultCellStyle = DataGridViewCellStyle21
        Me.日付.HeaderText = "日付"
        Me.日付.Name = "日付"
        Me.日付.ReadOnly = True
        Me.日付.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.日付.Width = 70
        '
        '区分
        '
        Me.区分.DataPropertyName = "KUBNNm"
        Me.区分.HeaderText = "区分"
        Me.区分.Name = "区分"
        Me.区分.ReadOnly = True
        Me.区分.Width = 105
        '
        'KUBN
        '
        Me.KUBN.DataPropertyName = "KUBN"
        Me.KUBN.HeaderText = "KUBN"
        Me.KUBN.Name = "KUBN"
        Me.KUBN.ReadOnly = True
        Me.KUBN.Visible = False
        '
        '伝票
        '
        Me.伝票.DataPropertyName = "DENP"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "########"
        Me.伝票.DefaultCellStyle = DataGridViewCellStyle8
        Me.伝票.HeaderText = "伝票"
        Me.伝票.Name = "伝票"
        Me.伝票.ReadOnly = True
        Me.伝票.Width = 60
        '
        '店舗
        '
        Me.店舗.DataPropertyName = "TENPO"
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.店舗.DefaultCellStyle = DataGridViewCellStyle11
        Me.店舗.HeaderText = "店舗"
        Me.店舗.Name = "店舗"
        Me.店舗.ReadOnly = True
        Me.店舗.Width = 115
        '
        'ＪＡＮ
        '
        Me.ＪＡＮ.DataPropertyName = "JAN"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "#"
        Me.ＪＡＮ.DefaultCellStyle = DataGridViewCellStyle12
        Me.ＪＡＮ.HeaderText = "ＪＡＮ"
        Me.ＪＡＮ.Name = "ＪＡＮ"
        Me.ＪＡＮ.ReadOnly = True
        Me.ＪＡＮ.Visible = False
        Me.ＪＡＮ.Width = 90
        '
        'カラー
        '
        Me.カラー.DataPropertyName = "COLO"
        Me.カラー.HeaderText = "カラー"
        Me.カラー.Name = "カラー"
        Me.カラー.ReadOnly = True
        Me.カラー.Visible = False
        Me.カラー.Width = 45
        '
        'サイズ
        '
        Me.サイズ.DataPropertyName = "SIZE"
        Me.サイズ.HeaderText = "サイズ"
        Me.サイズ.Name = "サイズ"
        Me.サイズ.ReadOnly = True
        Me.サイズ.Visible = False
        Me.サイズ.Width = 45
        '
        '仕入
        '
        Me.仕入.DataPropertyName = "S_KOSU"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "#"
        Me.仕入.DefaultCellStyle = DataGridViewCellStyle13
        Me.仕入.HeaderText = "仕入"
        Me.仕入.Name = "仕入"
        Me.仕入.ReadOnly = True
        Me.仕入.Width = 55
        '
        '移動
        '
        Me.移動.DataPropertyName = "I_KOSU"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "#"
        Me.移動.DefaultCellStyle = DataGridViewCellStyle7
        Me.移動.HeaderText = "移動"
        Me.移動.Name = "移動"
        Me.移動.ReadOnly = True
        Me.移動.Width = 55
        '
        '売上
        '
        Me.売上.DataPropertyName = "U_KOSU"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "#"
        Me.売上.DefaultCellStyle = DataGridViewCellStyle6
        Me.売上.HeaderText = "売上"
        Me.売上.Name = "売上"
        Me.売上.ReadOnly = True
        Me.売上.Width = 55
        '
        'ロス
        '
        Me.ロス.DataPropertyName = "R_KOSU"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "#"
        Me.ロス.DefaultCellStyle = DataGridViewCellStyle9
        Me.ロス.HeaderText = "ロス"
        Me.ロス.Name = "ロス"
        Me.ロス.ReadOnly = True
        Me.ロス.Width = 55
        '
        '在庫
        '
        Me.在庫.DataPropertyName = "Z_KOSU"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.Format = "0"
        Me.在庫.DefaultCellStyle = DataGridViewCellStyle10
        Me.在庫.HeaderText = "在庫"
        Me.在庫.Name = "在庫"
        Me.在庫.ReadOnly = True
        Me.在庫.Width = 55
        '
        '備考
        '
        Me.備考.DataPropertyName = "SUB"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.備考.DefaultCellStyle = DataGridViewCellStyle1
        Me.備考.HeaderText = "備考"
        Me.備考.Name = "備考"
        Me.備考.ReadOnly = True
        Me.備考.Width = 145
        '
        'JANNM
        '
        Me.JANNM.DataPropertyName = "JANNM"
        Me.JANNM.HeaderText = "Column1"
        Me.JANNM.Name = "JANNM"
        Me.JANNM.ReadOnly = True
        Me.JANNM.Visible = False
        '
        'TENPOCD
        '
        Me.TENPOCD.DataPropertyName = "TENPOCD"
        Me.TENPOCD.HeaderText = "Column2"
        Me.TENPOCD.Name = "TENPOCD"
        Me.TENPOCD.ReadOnly = True
        Me.TENPOCD.Visible = False
        '
        'lblHTENPO
        '
        Me.lblHTENPO.BackColor = System.Drawing.Color.Transparent
        Me.lblHTENPO.Location = New System.Drawing.Point(2, 86)
        Me.lblHTENPO.Name = "lblHTENPO"
        Me.lblHTENPO.Size = New System.Drawing.Size(70, 18)
        Me.lblHTENPO.TabIndex = 3
        Me.lblHTENPO.Text = "店舗 :"
        Me.lblHTENPO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTenpoF
        '
        Me.lblTenpoF.BackColor = System.Drawing.Color.White
        Me.lblTenpoF.Location = New System.Drawing.Point(72, 86)
        Me.lblTenpoF.Name = "lblTenpoF"
        Me.lblTenpoF.Size = New System.Drawing.Size(40, 18)
        Me.lblTenpoF.TabIndex = 4
        Me.lblTenpoF.Text = "12345"
        Me.lblTenpoF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTenpoFNm
        '
        Me.lblTenpoFNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTenpoFNm.Location = New System.Drawing.Point(112, 86)
        Me.lblTenpoFNm.Name = "lblTenpoFNm"
        Me.lblTenpoFNm.Size = New System.Drawing.Size(124, 18)
        Me.lblTenpoFNm.TabIndex = 5
        Me.lblTenpoFNm.Text = "店舗"
        Me.lblTenpoFNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTenpoTNm
        '
        Me.lblTenpoTNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTenpoTNm.Location = New System.Drawing.Point(292, 86)
        Me.lblTenpoTNm.Name = "lblTenpoTNm"
        Me.lblTenpoTNm.Size = New System.Drawing.Size(124, 18)
        Me.lblTenpoTNm.TabIndex = 7
        Me.lblTenpoTNm.Text = "店舗"
        Me.lblTenpoTNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTenpoTNm.Visible = False
        '
        'lblTenpoT
        '
        Me.lblTenpoT.BackColor = System.Drawing.Color.White
        Me.lblTenpoT.Location = New System.Drawing.Point(252, 86)
        Me.lblTenpoT.Name = "lblTenpoT"
        Me.lblTenpoT.Size = New System.Drawing.Size(40, 18)
        Me.lblTenpoT.TabIndex = 6
        Me.lblTenpoT.Text = "12345"
        Me.lblTenpoT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTenpoT.Visible = False
        '
        'lblTenpoK
        '
        Me.lblTenpoK.BackColor = System.Drawing.Color.Transparent
        Me.lblTenpoK.Location = New System.Drawing.Point(236, 86)
        Me.lblTenpoK.Name = "lblTenpoK"
        Me.lblTenpoK.Size = New System.Drawing.Size(20, 18)
        Me.lblTenpoK.TabIndex = 8
        Me.lblTenpoK.Text = "～"
        Me.lblTenpoK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTenpoK.Visible = False
        '
        'lblHDate
        '
        Me.lblHDate.BackColor = System.Drawing.Color.Transparent
        Me.lblHDate.Location = New System.Drawing.Point(418, 86)
        Me.lblHDate.Name = "lblHDate"
        Me.lblHDate.Size = New System.Drawing.Size(82, 18)
        Me.lblHDate.TabIndex = 9
        Me.lblHDate.Text = "日付 :"
        Me.lblHDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDateF
        '
        Me.lblDateF.BackColor = System.Drawing.Color.White
        Me.lblDateF.Location = New System.Drawing.Point(500, 86)
        Me.lblDateF.Name = "lblDateF"
        Me.lblDateF.Size = New System.Drawing.Size(86, 18)
        Me.lblDateF.TabIndex = 10
        Me.lblDateF.Text = "2007/11/01"
        Me.lblDateF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDateK
        '
        Me.lblDateK.BackColor = System.Drawing.Color.Transparent
        Me.lblDateK.Location = New System.Drawing.Point(584, 86)
        Me.lblDateK.Name = "lblDateK"
        Me.lblDateK.Size = New System.Drawing.Size(20, 18)
        Me.lblDateK.TabIndex = 11
        Me.lblDateK.Text = "～"
        Me.lblDateK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDateT
        '
        Me.lblDateT.BackColor = System.Drawing.Color.White
        Me.lblDateT.Location = New System.Drawing.Point(604, 86)
        Me.lblDateT.Name = "lblDateT"
        Me.lblDateT.Size = New System.Drawing.Size(84, 18)
        Me.lblDateT.TabIndex = 12
        Me.lblDateT.Text = "2007/11/01"
        Me.lblDateT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBumonNm
        '
        Me.lblBumonNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBumonNm.Location = New System.Drawing.Point(164, 106)
        Me.lblBumonNm.Name = "lblBumonNm"
        Me.lblBumonNm.Size = New System.Drawing.Size(252, 18)
        Me.lblBumonNm.TabIndex = 15
        Me.lblBumonNm.Text = "店舗"
        Me.lblBumonNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBumon
        '
        Me.lblBumon.BackColor = System.Drawing.Color.White
        Me.lblBumon.Location = New System.Drawing.Point(72, 106)
        Me.lblBumon.Name = "lblBumon"
        Me.lblBumon.Size = New System.Drawing.Size(92, 18)
        Me.lblBumon.TabIndex = 14
        Me.lblBumon.Text = "12345678901234"
        Me.lblBumon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHBumon
        '
        Me.lblHBumon.BackColor = System.Drawing.Color.Transparent
        Me.lblHBumon.Location = New System.Drawing.Point(2, 106)
        Me.lblHBumon.Name = "lblHBumon"
        Me.lblHBumon.Size = New System.Drawing.Size(70, 18)
        Me.lblHBumon.TabIndex = 13
        Me.lblHBumon.Text = "ブランド :"
        Me.lblHBumon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSyohnNm
        '
        Me.lblSyohnNm.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.lblSyohnNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSyohnNm.Location = New System.Drawing.Point(164, 126)
        Me.lblSyohnNm.Name = "lblSyohnNm"
        Me.lblSyohnNm.Size = New System.Drawing.Size(334, 18)
        Me.lblSyohnNm.TabIndex = 18
        Me.lblSyohnNm.Text = "12345678901234567890123456789012345678901234567890"
        Me.lblSyohnNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSyohn
        '
        Me.lblSyohn.BackColor = System.Drawing.Color.White
        Me.lblSyohn.Location = New System.Drawing.Point(72, 126)
        Me.lblSyohn.Name = "lblSyohn"
        Me.lblSyohn.Size = New System.Drawing.Size(92, 18)
        Me.lblSyohn.TabIndex = 17
        Me.lblSyohn.Text = "12345"
        Me.lblSyohn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHSyohn
        '
        Me.lblHSyohn.BackColor = System.Drawing.Color.Transparent
        Me.lblHSyohn.Location = New System.Drawing.Point(2, 126)
        Me.lblHSyohn.Name = "lblHSyohn"
        Me.lblHSyohn.Size = New System.Drawing.Size(70, 18)
        Me.lblHSyohn.TabIndex = 16
        Me.lblHSyohn.Text = "品番 :"
        Me.lblHSyohn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHINCOSI
        '
        Me.lblHINCOSI.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.lblHINCOSI.BackColor = System.Drawing.Color.OldLace
        Me.lblHINCOSI.Location = New System.Drawing.Point(500, 126)
        Me.lblHINCOSI.Name = "lblHINCOSI"
        Me.lblHINCOSI.Size = New System.Drawing.Size(228, 18)
        Me.lblHINCOSI.TabIndex = 19
        Me.lblHINCOSI.Text = "1234567890123456789012345678901234567"
        Me.lblHINCOSI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHINCOSI.Visible = False
        '
        'lblMakerNM
        '
        Me.lblMakerNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMakerNM.Location = New System.Drawing.Point(584, 106)
        Me.lblMakerNM.Name = "lblMakerNM"
        Me.lblMakerNM.Size = New System.Drawing.Size(144, 18)
        Me.lblMakerNM.TabIndex = 22
        Me.lblMakerNM.Text = "店舗"
        Me.lblMakerNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMakerNM.Visible = False
        '
        'lblMaker
        '
        Me.lblMaker.BackColor = System.Drawing.Color.White
        Me.lblMaker.Location = New System.Drawing.Point(500, 106)
        Me.lblMaker.Name = "lblMaker"
        Me.lblMaker.Size = New System.Drawing.Size(84, 18)
        Me.lblMaker.TabIndex = 21
        Me.lblMaker.Text = "123456789"
        Me.lblMaker.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMaker.Visible = False
        '
        'lblHMaker
        '
        Me.lblHMaker.BackColor = System.Drawing.Color.Transparent
        Me.lblHMaker.Location = New System.Drawing.Point(418, 106)
        Me.lblHMaker.Name = "lblHMaker"
        Me.lblHMaker.Size = New System.Drawing.Size(82, 18)
        Me.lblHMaker.TabIndex = 20
        Me.lblHMaker.Text = "ブランド :"
        Me.lblHMaker.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHMaker.Visible = False
        '
        'lblUkin
        '
        Me.lblUkin.BackColor = System.Drawing.Color.White
        Me.lblUkin.Location = New System.Drawing.Point(730, 106)
        Me.lblUkin.Name = "lblUkin"
        Me.lblUkin.Size = New System.Drawing.Size(60, 18)
        Me.lblUkin.TabIndex = 23
        Me.lblUkin.Text = "123,456"
        Me.lblUkin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUkin.Visible = False
        '
        'lblDkin
        '
        Me.lblDkin.BackColor = System.Drawing.Color.White
        Me.lblDkin.Location = New System.Drawing.Point(730, 126)
        Me.lblDkin.Name = "lblDkin"
        Me.lblDkin.Size = New System.Drawing.Size(60, 18)
        Me.lblDkin.TabIndex = 24
        Me.lblDkin.Text = "123,456"
        Me.lblDkin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDkin.Visible = False
        '
        'lblDUkin
        '
        Me.lblDUkin.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDUkin.Location = New System.Drawing.Point(730, 86)
        Me.lblDUkin.Name = "lblDUkin"
        Me.lblDUkin.Size = New System.Drawing.Size(60, 18)
        Me.lblDUkin.TabIndex = 25
        Me.lblDUkin.Text = "123,456"
        Me.lblDUkin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDUkin.Visible = False
        '
        'FrmMT5032_履歴表示
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblDUkin)
        Me.Controls.Add(Me.lblDkin)
        Me.Controls.Add(Me.lblUkin)
        Me.Controls.Add(Me.lblMakerNM)
        Me.Controls.Add(Me.lblMaker)
        Me.Controls.Add(Me.lblHMaker)
        Me.Controls.Add(Me.lblHINCOSI)
        Me.Controls.Add(Me.lblSyohnNm)
        Me.Controls.Add(Me.lblSyohn)
        Me.Controls.Add(Me.lblHSyohn)
        Me.Controls.Add(Me.lblBumonNm)
        Me.Controls.Add(Me.lblBumon)
        Me.Controls.Add(Me.lblHBumon)
        Me.Controls.Add(Me.lblDateT)
        Me.Controls.Add(Me.lblDateK)
        Me.Controls.Add(Me.lblDateF)
        Me.Controls.Add(Me.lblHDate)
        Me.Controls.Add(Me.lblTenpoK)
        Me.Controls.Add(Me.lblTenpoTNm)
        Me.Controls.Add(Me.lblTenpoT)
        Me.Controls.Add(Me.lblTenpoFNm)
        Me.Controls.Add(Me.lblTenpoF)
        Me.Controls.Add(Me.lblHTENPO)
        Me.Controls.Add(Me.dgvRireki)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.CntFP)
        Me.KeyPreview = True
        Me.Name = "FrmMT5032_履歴表示"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMT5032_履歴"
        CType(Me.dgvRireki, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CntFP As cntFkeyPanel86.cntFkeyPanel86
    Friend WithEvents CntHP As cntHaedPanel86.cntHeadPanel86
    Friend WithEvents dgvRireki As System.Windows.Forms.DataGridView
    Friend WithEvents lblHTENPO As System.Windows.Forms.Label
    Friend WithEvents lblTenpoF As System.Windows.Forms.Label
    Friend WithEvents lblTenpoFNm As System.Windows.Forms.Label
    Friend WithEvents lblTenpoTNm As System.Windows.Forms.Label
    Friend WithEvents lblTenpoT As System.Windows.Forms.Label
    Friend WithEvents lblTenpoK As System.Windows.Forms.Label
    Friend WithEvents lblHDate As System.Windows.Forms.Label
    Friend WithEvents lblDateF As System.Windows.Forms.Label
    Friend WithEvents lblDateK As System.Windows.Forms.Label
    Friend WithEvents lblDateT As System.Windows.Forms.Label
    Friend WithEvents lblBumonNm As System.Windows.Forms.Label
    Friend WithEvents lblBumon As System.Windows.Forms.Label
    Friend WithEvents lblHBumon As System.Windows.Forms.Label
    Friend WithEvents lblSyohnNm As System.Windows.Forms.Label
    Friend WithEvents lblSyohn As System.Windows.Forms.Label
    Friend WithEvents lblHSyohn As System.Windows.Forms.Label
    Friend WithEvents 日付 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 区分 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KUBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 伝票 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 店舗 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ＪＡＮ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents カラー As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents サイズ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 仕入 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 移動 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 売上 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ロス As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 在庫 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 備考 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JANNM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TENPOCD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblHINCOSI As System.Windows.Forms.Label
    Friend WithEvents lblMakerNM As System.Windows.Forms.Label
    Friend WithEvents lblMaker As System.Windows.Forms.Label
    Friend WithEvents lblHMaker As System.Windows.Forms.Label
    Friend WithEvents lblUkin As System.Windows.Forms.Label
    Friend WithEvents lblDkin As System.Windows.Forms.Label
    Friend WithEvents lblDUkin As System.Windows.Forms.Label

End Class
