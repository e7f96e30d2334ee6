<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSK5031_履歴表示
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle37 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle38 = New System.Windows.Forms.DataGridViewCellStyle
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
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblHTENPO = New System.Windows.Forms.Label
        Me.lblTenpoF = New System.Windows.Forms.Label
        Me.lblTenpoFNm = New System.Windows.Forms.Label
        Me.lblTenpoTNm = New System.Windows.Forms.Label
        Me.lblTenpoT = New System.Windows.Forms.Label
        Me.lblTenpoK = New System.Windows.Forms.Label
        Me.lblHDate = New System.Windows.Forms.Label
        Me.lblDateF = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDateT = New System.Windows.Forms.Label
        Me.lblMakerNm = New System.Windows.Forms.Label
        Me.lblMaker = New System.Windows.Forms.Label
        Me.lblHMaker = New System.Windows.Forms.Label
        Me.lblHinbanNm = New System.Windows.Forms.Label
        Me.lblHinban = New System.Windows.Forms.Label
        Me.lblHHinban = New System.Windows.Forms.Label
        Me.lblCOLOKara = New System.Windows.Forms.Label
        Me.lblColoTNm = New System.Windows.Forms.Label
        Me.lblColoT = New System.Windows.Forms.Label
        Me.lblColoFNm = New System.Windows.Forms.Label
        Me.lblColoF = New System.Windows.Forms.Label
        Me.lblHCOLO = New System.Windows.Forms.Label
        Me.lblSIZEKara = New System.Windows.Forms.Label
        Me.lblSizeTNm = New System.Windows.Forms.Label
        Me.lblSizeT = New System.Windows.Forms.Label
        Me.lblSizeFNm = New System.Windows.Forms.Label
        Me.lblSizeF = New System.Windows.Forms.Label
        Me.lblHSIZE = New System.Windows.Forms.Label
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
        Me.dgvRireki.AllowUserToDeleteRows = False
        Me.dgvRireki.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRireki.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.dgvRireki.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvRireki.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.日付, Me.区分, Me.KUBN, Me.伝票, Me.店舗, Me.ＪＡＮ, Me.カラー, Me.サイズ, Me.仕入, Me.移動, Me.売上, Me.ロス, Me.在庫, Me.備考, Me.Column1, Me.Column2, Me.Column3})
        Me.dgvRireki.Location = New System.Drawing.Point(0, 148)
        Me.dgvRireki.MultiSelect = False
        Me.dgvRireki.Name = "dgvRireki"
        Me.dgvRireki.ReadOnly = True
        Me.dgvRireki.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRireki.RowHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.dgvRireki.RowHeadersVisible = False
        Me.dgvRireki.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvRireki.RowTemplate.Height = 21
        Me.dgvRireki.Size = New System.Drawing.Size(790, 320)
        Me.dgvRireki.TabIndex = 2
        '
        '日付
        '
        Me.日付.DataPropertyName = "DATE"
        DataGridViewCellStyle33.Format = "0000/00/00"
        Me.日付.DefaultCellStyle = DataGridViewCellStyle33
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
        Me.区分.Width = 60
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
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Format = "########"
        Me.伝票.DefaultCellStyle = DataGridViewCellStyle34
        Me.伝票.HeaderText = "伝票"
        Me.伝票.Name = "伝票"
        Me.伝票.ReadOnly = True
        Me.伝票.Width = 60
        '
        '店舗
        '
        Me.店舗.DataPropertyName = "TENPO"
        DataGridViewCellStyle35.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.店舗.DefaultCellStyle = DataGridViewCellStyle35
        Me.店舗.HeaderText = "店舗"
        Me.店舗.Name = "店舗"
        Me.店舗.ReadOnly = True
        '
        'ＪＡＮ
        '
        Me.ＪＡＮ.DataPropertyName = "JAN"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.Format = "#"
        Me.ＪＡＮ.DefaultCellStyle = DataGridViewCellStyle36
        Me.ＪＡＮ.HeaderText = "ＪＡＮ"
        Me.ＪＡＮ.Name = "ＪＡＮ"
        Me.ＪＡＮ.ReadOnly = True
        Me.ＪＡＮ.Width = 90
        '
        'カラー
        '
        Me.カラー.DataPropertyName = "COLO"
        Me.カラー.HeaderText = "カラー"
        Me.カラー.Name = "カラー"
        Me.カラー.ReadOnly = True
        Me.カラー.Width = 45
        '
        'サイズ
        '
        Me.サイズ.DataPropertyName = "SIZE"
        Me.サイズ.HeaderText = "サイズ"
        Me.サイズ.Name = "サイズ"
        Me.サイズ.ReadOnly = True
        Me.サイズ.Width = 45
        '
        '仕入
        '
        Me.仕入.DataPropertyName = "S_KOSU"
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle39.Format = "#"
        Me.仕入.DefaultCellStyle = DataGridViewCellStyle39
        Me.仕入.HeaderText = "仕入"
        Me.仕入.Name = "仕入"
        Me.仕入.ReadOnly = True
        Me.仕入.Width = 40
        '
        '移動
        '
        Me.移動.DataPropertyName = "I_KOSU"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle40.Format = "#"
        Me.移動.DefaultCellStyle = DataGridViewCellStyle40
        Me.移動.HeaderText = "移動"
        Me.移動.Name = "移動"
        Me.移動.ReadOnly = True
        Me.移動.Width = 40
        '
        '売上
        '
        Me.売上.DataPropertyName = "U_KOSU"
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle41.Format = "#"
        Me.売上.DefaultCellStyle = DataGridViewCellStyle41
        Me.売上.HeaderText = "売上"
        Me.売上.Name = "売上"
        Me.売上.ReadOnly = True
        Me.売上.Width = 40
        '
        'ロス
        '
        Me.ロス.DataPropertyName = "R_KOSU"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle42.Format = "#"
        Me.ロス.DefaultCellStyle = DataGridViewCellStyle42
        Me.ロス.HeaderText = "ロス"
        Me.ロス.Name = "ロス"
        Me.ロス.ReadOnly = True
        Me.ロス.Width = 40
        '
        '在庫
        '
        Me.在庫.DataPropertyName = "Z_KOSU"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle37.Format = "0"
        Me.在庫.DefaultCellStyle = DataGridViewCellStyle37
        Me.在庫.HeaderText = "在庫"
        Me.在庫.Name = "在庫"
        Me.在庫.ReadOnly = True
        Me.在庫.Width = 40
        '
        '備考
        '
        Me.備考.DataPropertyName = "SUB"
        DataGridViewCellStyle38.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.備考.DefaultCellStyle = DataGridViewCellStyle38
        Me.備考.HeaderText = "備考"
        Me.備考.Name = "備考"
        Me.備考.ReadOnly = True
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "TENPOCD"
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "COLOCD"
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Visible = False
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "SIZECD"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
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
        Me.lblHDate.Location = New System.Drawing.Point(420, 86)
        Me.lblHDate.Name = "lblHDate"
        Me.lblHDate.Size = New System.Drawing.Size(80, 18)
        Me.lblHDate.TabIndex = 9
        Me.lblHDate.Text = "日付 :"
        Me.lblHDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDateF
        '
        Me.lblDateF.BackColor = System.Drawing.Color.White
        Me.lblDateF.Location = New System.Drawing.Point(500, 86)
        Me.lblDateF.Name = "lblDateF"
        Me.lblDateF.Size = New System.Drawing.Size(84, 18)
        Me.lblDateF.TabIndex = 10
        Me.lblDateF.Text = "2007/11/01"
        Me.lblDateF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(584, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 18)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'lblMakerNm
        '
        Me.lblMakerNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMakerNm.Location = New System.Drawing.Point(172, 106)
        Me.lblMakerNm.Name = "lblMakerNm"
        Me.lblMakerNm.Size = New System.Drawing.Size(124, 18)
        Me.lblMakerNm.TabIndex = 15
        Me.lblMakerNm.Text = "店舗"
        Me.lblMakerNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMaker
        '
        Me.lblMaker.BackColor = System.Drawing.Color.White
        Me.lblMaker.Location = New System.Drawing.Point(72, 106)
        Me.lblMaker.Name = "lblMaker"
        Me.lblMaker.Size = New System.Drawing.Size(100, 18)
        Me.lblMaker.TabIndex = 14
        Me.lblMaker.Text = "123456789012345"
        Me.lblMaker.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHMaker
        '
        Me.lblHMaker.BackColor = System.Drawing.Color.Transparent
        Me.lblHMaker.Location = New System.Drawing.Point(2, 106)
        Me.lblHMaker.Name = "lblHMaker"
        Me.lblHMaker.Size = New System.Drawing.Size(70, 18)
        Me.lblHMaker.TabIndex = 13
        Me.lblHMaker.Text = "ブランド :"
        Me.lblHMaker.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHinbanNm
        '
        Me.lblHinbanNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblHinbanNm.Location = New System.Drawing.Point(172, 126)
        Me.lblHinbanNm.Name = "lblHinbanNm"
        Me.lblHinbanNm.Size = New System.Drawing.Size(124, 18)
        Me.lblHinbanNm.TabIndex = 18
        Me.lblHinbanNm.Text = "店舗"
        Me.lblHinbanNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHinban
        '
        Me.lblHinban.BackColor = System.Drawing.Color.White
        Me.lblHinban.Location = New System.Drawing.Point(72, 126)
        Me.lblHinban.Name = "lblHinban"
        Me.lblHinban.Size = New System.Drawing.Size(100, 18)
        Me.lblHinban.TabIndex = 17
        Me.lblHinban.Text = "12345"
        Me.lblHinban.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHHinban
        '
        Me.lblHHinban.BackColor = System.Drawing.Color.Transparent
        Me.lblHHinban.Location = New System.Drawing.Point(2, 126)
        Me.lblHHinban.Name = "lblHHinban"
        Me.lblHHinban.Size = New System.Drawing.Size(70, 18)
        Me.lblHHinban.TabIndex = 16
        Me.lblHHinban.Text = "品番 :"
        Me.lblHHinban.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCOLOKara
        '
        Me.lblCOLOKara.BackColor = System.Drawing.Color.Transparent
        Me.lblCOLOKara.Location = New System.Drawing.Point(428, 126)
        Me.lblCOLOKara.Name = "lblCOLOKara"
        Me.lblCOLOKara.Size = New System.Drawing.Size(20, 18)
        Me.lblCOLOKara.TabIndex = 24
        Me.lblCOLOKara.Text = "～"
        Me.lblCOLOKara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCOLOKara.Visible = False
        '
        'lblColoTNm
        '
        Me.lblColoTNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblColoTNm.Location = New System.Drawing.Point(476, 126)
        Me.lblColoTNm.Name = "lblColoTNm"
        Me.lblColoTNm.Size = New System.Drawing.Size(44, 18)
        Me.lblColoTNm.TabIndex = 23
        Me.lblColoTNm.Text = "店舗"
        Me.lblColoTNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColoTNm.Visible = False
        '
        'lblColoT
        '
        Me.lblColoT.BackColor = System.Drawing.Color.White
        Me.lblColoT.Location = New System.Drawing.Point(444, 126)
        Me.lblColoT.Name = "lblColoT"
        Me.lblColoT.Size = New System.Drawing.Size(32, 18)
        Me.lblColoT.TabIndex = 22
        Me.lblColoT.Text = "123"
        Me.lblColoT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblColoT.Visible = False
        '
        'lblColoFNm
        '
        Me.lblColoFNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblColoFNm.Location = New System.Drawing.Point(384, 126)
        Me.lblColoFNm.Name = "lblColoFNm"
        Me.lblColoFNm.Size = New System.Drawing.Size(44, 18)
        Me.lblColoFNm.TabIndex = 21
        Me.lblColoFNm.Text = "店舗"
        Me.lblColoFNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColoFNm.Visible = False
        '
        'lblColoF
        '
        Me.lblColoF.BackColor = System.Drawing.Color.White
        Me.lblColoF.Location = New System.Drawing.Point(352, 126)
        Me.lblColoF.Name = "lblColoF"
        Me.lblColoF.Size = New System.Drawing.Size(32, 18)
        Me.lblColoF.TabIndex = 20
        Me.lblColoF.Text = "123"
        Me.lblColoF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblColoF.Visible = False
        '
        'lblHCOLO
        '
        Me.lblHCOLO.BackColor = System.Drawing.Color.Transparent
        Me.lblHCOLO.Location = New System.Drawing.Point(304, 126)
        Me.lblHCOLO.Name = "lblHCOLO"
        Me.lblHCOLO.Size = New System.Drawing.Size(48, 18)
        Me.lblHCOLO.TabIndex = 19
        Me.lblHCOLO.Text = "カラー :"
        Me.lblHCOLO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHCOLO.Visible = False
        '
        'lblSIZEKara
        '
        Me.lblSIZEKara.BackColor = System.Drawing.Color.Transparent
        Me.lblSIZEKara.Location = New System.Drawing.Point(656, 126)
        Me.lblSIZEKara.Name = "lblSIZEKara"
        Me.lblSIZEKara.Size = New System.Drawing.Size(20, 18)
        Me.lblSIZEKara.TabIndex = 30
        Me.lblSIZEKara.Text = "～"
        Me.lblSIZEKara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSIZEKara.Visible = False
        '
        'lblSizeTNm
        '
        Me.lblSizeTNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSizeTNm.Location = New System.Drawing.Point(704, 126)
        Me.lblSizeTNm.Name = "lblSizeTNm"
        Me.lblSizeTNm.Size = New System.Drawing.Size(44, 18)
        Me.lblSizeTNm.TabIndex = 29
        Me.lblSizeTNm.Text = "店舗"
        Me.lblSizeTNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSizeTNm.Visible = False
        '
        'lblSizeT
        '
        Me.lblSizeT.BackColor = System.Drawing.Color.White
        Me.lblSizeT.Location = New System.Drawing.Point(672, 126)
        Me.lblSizeT.Name = "lblSizeT"
        Me.lblSizeT.Size = New System.Drawing.Size(32, 18)
        Me.lblSizeT.TabIndex = 28
        Me.lblSizeT.Text = "123"
        Me.lblSizeT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSizeT.Visible = False
        '
        'lblSizeFNm
        '
        Me.lblSizeFNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSizeFNm.Location = New System.Drawing.Point(612, 126)
        Me.lblSizeFNm.Name = "lblSizeFNm"
        Me.lblSizeFNm.Size = New System.Drawing.Size(44, 18)
        Me.lblSizeFNm.TabIndex = 27
        Me.lblSizeFNm.Text = "店舗"
        Me.lblSizeFNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSizeFNm.Visible = False
        '
        'lblSizeF
        '
        Me.lblSizeF.BackColor = System.Drawing.Color.White
        Me.lblSizeF.Location = New System.Drawing.Point(580, 126)
        Me.lblSizeF.Name = "lblSizeF"
        Me.lblSizeF.Size = New System.Drawing.Size(32, 18)
        Me.lblSizeF.TabIndex = 26
        Me.lblSizeF.Text = "123"
        Me.lblSizeF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSizeF.Visible = False
        '
        'lblHSIZE
        '
        Me.lblHSIZE.BackColor = System.Drawing.Color.Transparent
        Me.lblHSIZE.Location = New System.Drawing.Point(532, 126)
        Me.lblHSIZE.Name = "lblHSIZE"
        Me.lblHSIZE.Size = New System.Drawing.Size(48, 18)
        Me.lblHSIZE.TabIndex = 25
        Me.lblHSIZE.Text = "サイズ :"
        Me.lblHSIZE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHSIZE.Visible = False
        '
        'FrmSK5031_履歴表示
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSIZEKara)
        Me.Controls.Add(Me.lblSizeTNm)
        Me.Controls.Add(Me.lblSizeT)
        Me.Controls.Add(Me.lblSizeFNm)
        Me.Controls.Add(Me.lblSizeF)
        Me.Controls.Add(Me.lblHSIZE)
        Me.Controls.Add(Me.lblCOLOKara)
        Me.Controls.Add(Me.lblColoTNm)
        Me.Controls.Add(Me.lblColoT)
        Me.Controls.Add(Me.lblColoFNm)
        Me.Controls.Add(Me.lblColoF)
        Me.Controls.Add(Me.lblHCOLO)
        Me.Controls.Add(Me.lblHinbanNm)
        Me.Controls.Add(Me.lblHinban)
        Me.Controls.Add(Me.lblHHinban)
        Me.Controls.Add(Me.lblMakerNm)
        Me.Controls.Add(Me.lblMaker)
        Me.Controls.Add(Me.lblHMaker)
        Me.Controls.Add(Me.lblDateT)
        Me.Controls.Add(Me.Label2)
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
        Me.Name = "FrmSK5031_履歴表示"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmSK5031_履歴"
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDateT As System.Windows.Forms.Label
    Friend WithEvents lblMakerNm As System.Windows.Forms.Label
    Friend WithEvents lblMaker As System.Windows.Forms.Label
    Friend WithEvents lblHMaker As System.Windows.Forms.Label
    Friend WithEvents lblHinbanNm As System.Windows.Forms.Label
    Friend WithEvents lblHinban As System.Windows.Forms.Label
    Friend WithEvents lblHHinban As System.Windows.Forms.Label
    Friend WithEvents lblCOLOKara As System.Windows.Forms.Label
    Friend WithEvents lblColoTNm As System.Windows.Forms.Label
    Friend WithEvents lblColoT As System.Windows.Forms.Label
    Friend WithEvents lblColoFNm As System.Windows.Forms.Label
    Friend WithEvents lblColoF As System.Windows.Forms.Label
    Friend WithEvents lblHCOLO As System.Windows.Forms.Label
    Friend WithEvents lblSIZEKara As System.Windows.Forms.Label
    Friend WithEvents lblSizeTNm As System.Windows.Forms.Label
    Friend WithEvents lblSizeT As System.Windows.Forms.Label
    Friend WithEvents lblSizeFNm As System.Windows.Forms.Label
    Friend WithEvents lblSizeF As System.Windows.Forms.Label
    Friend WithEvents lblHSIZE As System.Windows.Forms.Label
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
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
