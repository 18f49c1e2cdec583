Partial Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtBondRtg.AutoCompleteCustomSource.AddRange(New String() {"Commodities - Agriculture", "Commodities - Energy", "Commodities - Industrial Metals", "Commodities - Livestock", "Commodities - Precious Metals", "Commodities - All", "Commodities - All ex Energy", "Bond EUR - Corporates", "Bond EUR - Global", "Bond EUR - Gov. 1-5", "Bond EUR - Gov. 5-10", "Bond EUR - Gov 1-3", "Bond EUR - Gov 3-5", "Bond EUR - Gov 5-7", "Bond EUR - Gov 7-10", "Bond EUR - Gov >10", "Bond EUR - corporate A 1-3", "Bond EUR - corporate A 3-5", "Bond EUR - corporate A 5-7", "Bond EUR - corporate A 7-10", "Bond EUR - corporate AA 1-3", "Bond EUR - corporate AA 3-5", "Bond EUR - corporate AA 5-7", "Bond EUR - corporate AA 7-10", "Bond EUR - corporate AAA 1-3", "Bond EUR - corporate AAA 3-5", "Bond EUR - corporate AAA 5-7", "Bond EUR - corporate AAA 7-10", "Bond EUR - corporate BBB 1-3", "Bond EUR - corporate BBB 3-5", "Bond EUR - corporate BBB 5-7", "Bond EUR - corporate BBB 7-10", "Bond EUR - High Yield", "Bond GBP - Corp 1-3", "Bond GBP - Corp 3-5", "Bond GBP - Corp 5-7", "Bond GBP - Corp 7-10", "Bond - Emerging Markets", "Bond USD - Corporates", "Bond USD - Gov. 1-3", "Bond USD - Gov. 7-10", "Bond USD - High Yield", "Equity Em. Mkts - Brazil", "Equity Em. Mkts - China", "Equity Em. Mkts - Eastern Europe", "Equity Em. Mkts - Global", "Equity Em. Mkts - India", "Equity Em. Mkts - Korea", "Equity Em. Mkts - Middle East", "Equity Em. Mkts - Russia", "Equity Em. Mkts - Thailand", "Equity Em. Mkts - Taiwan", "Equity Em. Mkts - Turkey", "Equity Em. Mkts - South Africa", "Equity Asia - Australia", "Equity Asia - Japan", "Equity Asia - Hong Kong", "Equity Asia - Singapore", "Equity Asia Pacific ex Japan", "Equity EU - France", "Equity EU - Germany", "Equity EU - Italy", "Equity EU - Large cap", "Equity EU - Mid cap", "Equity EU - Swizerland", "Equity EU - UK", "Equity EUR - Automobiles & Parts", "Equity EUR - Banks", "Equity EUR - Basic Resources", "Equity EUR - Chemicals", "Equity EUR - Construction and Materials", "Equity EUR - Financial Services", "Equity EUR - Food and Bev", "Equity EUR - Health Care", "Equity EUR - Industrial Goods and Serv", "Equity EUR - Insurance", "Equity EUR - Media", "Equity EUR - Oil and Gas", "Equity EUR - Pers. And Houshold Goods", "Equity EUR - Retail", "Equity EUR - Technology", "Equity EUR - Telecom", "Equity EUR - Travel and Leisure", "Equity EUR - Utilities", "Equity EU - Austria", "Equity EU - Belgium", "Equity EU - Denmark", "Equity EU - Norway", "Equity EU - Netherland", "Equity EU - Spain", "Equity EU - Sweden", "Equity USA - Consumer", "Equity USA - Financial Services", "Equity USA - Health/Biotechnology", "Equity USA - Industrials", "Equity USA - Large cap", "Equity USA - Mid cap", "Equity USA - Small cap", "Equity USA - Technology", "Equity USA - Utilities", "Equity - Canada", "EUR Money Market", "USD Money Market", "GBP Money Market", "AUD Money Market", "CAD Money Market", "CHF Money Market", "SEK Money Market", "Private Equity", "Real Estate - Asia", "Real Estate - EuroZone", "Real Estate - Global", "Real Estate - UK", "Real Estate - USA"})
        Me.txtBondRtg.FormattingEnabled = True
        Me.txtBondRtg.Items.AddRange(New Object() {"Investment grade", "Hi yield (below BBB-)"})
        Me.txtBondRtg.Location = New System.Drawing.Point(65, 124)
        Me.txtBondRtg.Name = "txtBondRtg"
        Me.txtBondRtg.Size = New System.Drawing.Size(104, 21)
        Me.txtBondRtg.TabIndex = 25
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(4, 127)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(38, 13)
        Me.Label29.TabIndex = 24
        Me.Label29.Text = "Rating"
        '
        'txtBondDur
        '
        Me.txtBondDur.AutoCompleteCustomSource.AddRange(New String() {"Commodities - Agriculture", "Commodities - Energy", "Commodities - Industrial Metals", "Commodities - Livestock", "Commodities - Precious Metals", "Commodities - All", "Commodities - All ex Energy", "Bond EUR - Corporates", "Bond EUR - Global", "Bond EUR - Gov. 1-5", "Bond EUR - Gov. 5-10", "Bond EUR - Gov 1-3", "Bond EUR - Gov 3-5", "Bond EUR - Gov 5-7", "Bond EUR - Gov 7-10", "Bond EUR - Gov >10", "Bond EUR - corporate A 1-3", "Bond EUR - corporate A 3-5", "Bond EUR - corporate A 5-7", "Bond EUR - corporate A 7-10", "Bond EUR - corporate AA 1-3", "Bond EUR - corporate AA 3-5", "Bond EUR - corporate AA 5-7", "Bond EUR - corporate AA 7-10", "Bond EUR - corporate AAA 1-3", "Bond EUR - corporate AAA 3-5", "Bond EUR - corporate AAA 5-7", "Bond EUR - corporate AAA 7-10", "Bond EUR - corporate BBB 1-3", "Bond EUR - corporate BBB 3-5", "Bond EUR - corporate BBB 5-7", "Bond EUR - corporate BBB 7-10", "Bond EUR - High Yield", "Bond GBP - Corp 1-3", "Bond GBP - Corp 3-5", "Bond GBP - Corp 5-7", "Bond GBP - Corp 7-10", "Bond - Emerging Markets", "Bond USD - Corporates", "Bond USD - Gov. 1-3", "Bond USD - Gov. 7-10", "Bond USD - High Yield", "Equity Em. Mkts - Brazil", "Equity Em. Mkts - China", "Equity Em. Mkts - Eastern Europe", "Equity Em. Mkts - Global", "Equity Em. Mkts - India", "Equity Em. Mkts - Korea", "Equity Em. Mkts - Middle East", "Equity Em. Mkts - Russia", "Equity Em. Mkts - Thailand", "Equity Em. Mkts - Taiwan", "Equity Em. Mkts - Turkey", "Equity Em. Mkts - South Africa", "Equity Asia - Australia", "Equity Asia - Japan", "Equity Asia - Hong Kong", "Equity Asia - Singapore", "Equity Asia Pacific ex Japan", "Equity EU - France", "Equity EU - Germany", "Equity EU - Italy", "Equity EU - Large cap", "Equity EU - Mid cap", "Equity EU - Swizerland", "Equity EU - UK", "Equity EUR - Automobiles & Parts", "Equity EUR - Banks", "Equity EUR - Basic Resources", "Equity EUR - Chemicals", "Equity EUR - Construction and Materials", "Equity EUR - Financial Services", "Equity EUR - Food and Bev", "Equity EUR - Health Care", "Equity EUR - Industrial Goods and Serv", "Equity EUR - Insurance", "Equity EUR - Media", "Equity EUR - Oil and Gas", "Equity EUR - Pers. And Houshold Goods", "Equity EUR - Retail", "Equity EUR - Technology", "Equity EUR - Telecom", "Equity EUR - Travel and Leisure", "Equity EUR - Utilities", "Equity EU - Austria", "Equity EU - Belgium", "Equity EU - Denmark", "Equity EU - Norway", "Equity EU - Netherland", "Equity EU - Spain", "Equity EU - Sweden", "Equity USA - Consumer", "Equity USA - Financial Services", "Equity USA - Health/Biotechnology", "Equity USA - Industrials", "Equity USA - Large cap", "Equity USA - Mid cap", "Equity USA - Small cap", "Equity USA - Technology", "Equity USA - Utilities", "Equity - Canada", "EUR Money Market", "USD Money Market", "GBP Money Market", "AUD Money Market", "CAD Money Market", "CHF Money Market", "SEK Money Market", "Private Equity", "Real Estate - Asia", "Real Estate - EuroZone", "Real Estate - Global", "Real Estate - UK", "Real Estate - USA"})
        Me.txtBondDur.FormattingEnabled = True
        Me.txtBondDur.Items.AddRange(New Object() {"0-3 years", "3-5 years", "5-7 years", ">7 years"})
        Me.txtBondDur.Location = New System.Drawing.Point(65, 47)
        Me.txtBondDur.Name = "txtBondDur"
        Me.txtBondDur.Size = New System.Drawing.Size(93, 21)
        Me.txtBondDur.TabIndex = 23
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(4, 50)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(47, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Duration"
        '
        'btnAddBond
        '
        Me.btnAddBond.Image = My.Resources.Resources.add
        Me.btnAddBond.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddBond.Location = New System.Drawing.Point(459, 63)
        Me.btnAddBond.Name = "btnAddBond"
        Me.btnAddBond.Size = New System.Drawing.Size(132, 24)
        Me.btnAddBond.TabIndex = 22
        Me.btnAddBond.Text = "Inserisci in portafoglio"
        Me.btnAddBond.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddBond.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddBond.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.lblEtpAmt1)
        Me.TabPage8.Controls.Add(Me.lblEtpAmt2)
        Me.TabPage8.Controls.Add(Me.DesEtpAmt2)
        Me.TabPage8.Controls.Add(Me.DesEtpAmt1)
        Me.TabPage8.Controls.Add(Me.EtpUnits)
        Me.TabPage8.Controls.Add(Me.Label20)
        Me.TabPage8.Controls.Add(Me.GroupBox8)
        Me.TabPage8.Controls.Add(Me.GroupBox7)
        Me.TabPage8.Controls.Add(Me.GroupBox6)
        Me.TabPage8.Controls.Add(Me.BtnAddEtp)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage8.Size = New System.Drawing.Size(782, 206)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "ETP su Borsa Italiana"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'lblEtpAmt1
        '
        Me.lblEtpAmt1.AutoSize = True
        Me.lblEtpAmt1.BackColor = System.Drawing.Color.White
        Me.lblEtpAmt1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEtpAmt1.Location = New System.Drawing.Point(221, 145)
        Me.lblEtpAmt1.MinimumSize = New System.Drawing.Size(90, 0)
        Me.lblEtpAmt1.Name = "lblEtpAmt1"
        Me.lblEtpAmt1.Size = New System.Drawing.Size(90, 15)
        Me.lblEtpAmt1.TabIndex = 29
        Me.lblEtpAmt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEtpAmt2
        '
        Me.lblEtpAmt2.AutoSize = True
        Me.lblEtpAmt2.BackColor = System.Drawing.Color.White
        Me.lblEtpAmt2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEtpAmt2.Location = New System.Drawing.Point(221, 163)
        Me.lblEtpAmt2.MinimumSize = New System.Drawing.Size(90, 0)
        Me.lblEtpAmt2.Name = "lblEtpAmt2"
        Me.lblEtpAmt2.Size = New System.Drawing.Size(90, 15)
        Me.lblEtpAmt2.TabIndex = 28
        Me.lblEtpAmt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesEtpAmt2
        '
        Me.DesEtpAmt2.AutoSize = True
        Me.DesEtpAmt2.Location = New System.Drawing.Point(140, 163)
        Me.DesEtpAmt2.MinimumSize = New System.Drawing.Size(80, 0)
        Me.DesEtpAmt2.Name = "DesEtpAmt2"
        Me.DesEtpAmt2.Size = New System.Drawing.Size(80, 13)
        Me.DesEtpAmt2.TabIndex = 27
        Me.DesEtpAmt2.Text = "Valore in"
        Me.DesEtpAmt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesEtpAmt1
        '
        Me.DesEtpAmt1.AutoSize = True
        Me.DesEtpAmt1.Location = New System.Drawing.Point(140, 145)
        Me.DesEtpAmt1.MinimumSize = New System.Drawing.Size(80, 0)
        Me.DesEtpAmt1.Name = "DesEtpAmt1"
        Me.DesEtpAmt1.Size = New System.Drawing.Size(80, 13)
        Me.DesEtpAmt1.TabIndex = 26
        Me.DesEtpAmt1.Text = "Valore in"
        Me.DesEtpAmt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EtpUnits
        '
        Me.EtpUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EtpUnits.Location = New System.Drawing.Point(221, 122)
        Me.EtpUnits.Name = "EtpUnits"
        Me.EtpUnits.Size = New System.Drawing.Size(64, 20)
        Me.EtpUnits.TabIndex = 24
        Me.EtpUnits.Text = "0"
        Me.EtpUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(171, 125)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 13)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "N° azioni"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.TabControl3)
        Me.GroupBox8.Location = New System.Drawing.Point(380, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(231, 111)
        Me.GroupBox8.TabIndex = 14
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Mercato di riferimento"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage16)
        Me.TabControl3.Controls.Add(Me.TabPage17)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl3.Location = New System.Drawing.Point(3, 21)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(225, 87)
        Me.TabControl3.TabIndex = 0
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.lblEtpMktAdjBeta)
        Me.TabPage16.Controls.Add(Me.Label22)
        Me.TabPage16.Controls.Add(Me.lblEtpMktRho)
        Me.TabPage16.Controls.Add(Me.Label26)
        Me.TabPage16.Controls.Add(Me.lblEtpMktCode)
        Me.TabPage16.Controls.Add(Me.Label28)
        Me.TabPage16.Controls.Add(Me.lblEtpMktCrncy)
        Me.TabPage16.Controls.Add(Me.Label37)
        Me.TabPage16.Controls.Add(Me.lblEtpMktName)
        Me.TabPage16.Controls.Add(Me.Label43)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage16.Size = New System.Drawing.Size(217, 61)
        Me.TabPage16.TabIndex = 0
        Me.TabPage16.Text = "Automatico"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'lblEtpMktAdjBeta
        '
        Me.lblEtpMktAdjBeta.AutoSize = True
        Me.lblEtpMktAdjBeta.Location = New System.Drawing.Point(154, 42)
        Me.lblEtpMktAdjBeta.Name = "lblEtpMktAdjBeta"
        Me.lblEtpMktAdjBeta.Size = New System.Drawing.Size(13, 13)
        Me.lblEtpMktAdjBeta.TabIndex = 19
        Me.lblEtpMktAdjBeta.Text = "1"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(105, 42)
        Me.Label22.MinimumSize = New System.Drawing.Size(48, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 13)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "AdjBeta"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEtpMktRho
        '
        Me.lblEtpMktRho.AutoSize = True
        Me.lblEtpMktRho.Location = New System.Drawing.Point(154, 23)
        Me.lblEtpMktRho.Name = "lblEtpMktRho"
        Me.lblEtpMktRho.Size = New System.Drawing.Size(0, 13)
        Me.lblEtpMktRho.TabIndex = 17
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Blue
        Me.Label26.Location = New System.Drawing.Point(105, 23)
        Me.Label26.MinimumSize = New System.Drawing.Size(48, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 13)
        Me.Label26.TabIndex = 16
        Me.Label26.Text = "Rho"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEtpMktCode
        '
        Me.lblEtpMktCode.AutoSize = True
        Me.lblEtpMktCode.Location = New System.Drawing.Point(51, 42)
        Me.lblEtpMktCode.Name = "lblEtpMktCode"
        Me.lblEtpMktCode.Size = New System.Drawing.Size(0, 13)
        Me.lblEtpMktCode.TabIndex = 15
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(7, 42)
        Me.Label28.MinimumSize = New System.Drawing.Size(42, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(42, 13)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "Code"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEtpMktCrncy
        '
        Me.lblEtpMktCrncy.AutoSize = True
        Me.lblEtpMktCrncy.Location = New System.Drawing.Point(51, 23)
        Me.lblEtpMktCrncy.Name = "lblEtpMktCrncy"
        Me.lblEtpMktCrncy.Size = New System.Drawing.Size(0, 13)
        Me.lblEtpMktCrncy.TabIndex = 13
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(7, 23)
        Me.Label37.MinimumSize = New System.Drawing.Size(42, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(42, 13)
        Me.Label37.TabIndex = 12
        Me.Label37.Text = "Crncy"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEtpMktName
        '
        Me.lblEtpMktName.AutoSize = True
        Me.lblEtpMktName.Location = New System.Drawing.Point(51, 4)
        Me.lblEtpMktName.Name = "lblEtpMktName"
        Me.lblEtpMktName.Size = New System.Drawing.Size(69, 13)
        Me.lblEtpMktName.TabIndex = 11
        Me.lblEtpMktName.Text = "Market name"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.ForeColor = System.Drawing.Color.Blue
        Me.Label43.Location = New System.Drawing.Point(7, 4)
        Me.Label43.MinimumSize = New System.Drawing.Size(42, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(42, 13)
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "Market"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.txtManualBeta2)
        Me.TabPage17.Controls.Add(Me.ManualMkt2)
        Me.TabPage17.Controls.Add(Me.Label45)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage17.Size = New System.Drawing.Size(217, 61)
        Me.TabPage17.TabIndex = 1
        Me.TabPage17.Text = "Manuale"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'txtManualBeta2
        '
        Me.txtManualBeta2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtManualBeta2.Location = New System.Drawing.Point(125, 35)
        Me.txtManualBeta2.Name = "txtManualBeta2"
        Me.txtManualBeta2.Size = New System.Drawing.Size(41, 20)
        Me.txtManualBeta2.TabIndex = 23
        Me.txtManualBeta2.Text = "1"
        Me.txtManualBeta2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ManualMkt2
        '
        Me.ManualMkt2.AutoCompleteCustomSource.AddRange(New String() {"Commodities - Agriculture", "Commodities - Energy", "Commodities - Industrial Metals", "Commodities - Livestock", "Commodities - Precious Metals", "Commodities - All", "Commodities - All ex Energy", "Bond EUR - Corporates", "Bond EUR - Global", "Bond EUR - Gov. 1-5", "Bond EUR - Gov. 5-10", "Bond EUR - Gov 1-3", "Bond EUR - Gov 3-5", "Bond EUR - Gov 5-7", "Bond EUR - Gov 7-10", "Bond EUR - Gov >10", "Bond EUR - Inflation Linked", "Bond EUR - corporate A 1-3", "Bond EUR - corporate A 3-5", "Bond EUR - corporate A 5-7", "Bond EUR - corporate A 7-10", "Bond EUR - corporate AA 1-3", "Bond EUR - corporate AA 3-5", "Bond EUR - corporate AA 5-7", "Bond EUR - corporate AA 7-10", "Bond EUR - corporate AAA 1-3", "Bond EUR - corporate AAA 3-5", "Bond EUR - corporate AAA 5-7", "Bond EUR - corporate AAA 7-10", "Bond EUR - corporate BBB 1-3", "Bond EUR - corporate BBB 3-5", "Bond EUR - corporate BBB 5-7", "Bond EUR - corporate BBB 7-10", "Bond EUR - High Yield", "Bond GBP - Corp 1-3", "Bond GBP - Corp 3-5", "Bond GBP - Corp 5-7", "Bond GBP - Corp 7-10", "Bond - Emerging Markets", "Bond USD - Corporates", "Bond USD - Gov. 1-3", "Bond USD - Gov. 7-10", "Bond USD - High Yield", "Bond USD - Inflation Linked", "Equity Em. Mkts - Brazil", "Equity Em. Mkts - China", "Equity Em. Mkts - Eastern Europe", "Equity Em. Mkts - Global", "Equity Em. Mkts - India", "Equity Em. Mkts - Korea", "Equity Em. Mkts - Middle East", "Equity Em. Mkts - Russia", "Equity Em. Mkts - Thailand", "Equity Em. Mkts - Taiwan", "Equity Em. Mkts - Turkey", "Equity Em. Mkts - South Africa", "Equity Asia - Australia", "Equity Asia - Japan", "Equity Asia - Hong Kong", "Equity Asia - Singapore", "Equity Asia Pacific ex Japan", "Equity EU - France", "Equity EU - Germany", "Equity EU - Italy", "Equity EU - Large cap", "Equity EU - Mid cap", "Equity EU - Swizerland", "Equity EU - UK", "Equity EUR - Automobiles & Parts", "Equity EUR - Banks", "Equity EUR - Basic Resources", "Equity EUR - Chemicals", "Equity EUR - Construction and Materials", "Equity EUR - Financial Services", "Equity EUR - Food and Bev", "Equity EUR - Health Care", "Equity EUR - Industrial Goods and Serv", "Equity EUR - Insurance", "Equity EUR - Media", "Equity EUR - Oil and Gas", "Equity EUR - Pers. And Houshold Goods", "Equity EUR - Retail", "Equity EUR - Technology", "Equity EUR - Telecom", "Equity EUR - Travel and Leisure", "Equity EUR - Utilities", "Equity EU - Austria", "Equity EU - Belgium", "Equity EU - Denmark", "Equity EU - Norway", "Equity EU - Netherland", "Equity EU - Spain", "Equity EU - Sweden", "Equity USA - Consumer", "Equity USA - Financial Services", "Equity USA - Health/Biotechnology", "Equity USA - Industrials", "Equity USA - Large cap", "Equity USA - Mid cap", "Equity USA - Small cap", "Equity USA - Technology", "Equity USA - Utilities", "Equity - Canada", "EUR Money Market", "USD Money Market", "GBP Money Market", "AUD Money Market", "CAD Money Market", "CHF Money Market", "SEK Money Market", "Private Equity", "Real Estate - Asia", "Real Estate - EuroZone", "Real Estate - Global", "Real Estate - UK", "Real Estate - USA"})
        Me.ManualMkt2.FormattingEnabled = True
        Me.ManualMkt2.Items.AddRange(New Object() {"Automatic selection", "Equity EU - Large cap", "Equity EU - Mid cap", "Equity EU - Austria", "Equity EU - Belgium", "Equity EU - Denmark", "Equity EU - France", "Equity EU - Germany", "Equity EU - Italy", "Equity EU - Netherland", "Equity EU - Norway", "Equity EU - Spain", "Equity EU - Sweden", "Equity EU - Swizerland", "Equity EU - UK", "Equity EUR - Automobiles & Parts", "Equity EUR - Banks", "Equity EUR - Basic Resources", "Equity EUR - Chemicals", "Equity EUR - Construction and Materials", "Equity EUR - Financial Services", "Equity EUR - Food and Bev", "Equity EUR - Health Care", "Equity EUR - Industrial Goods and Serv", "Equity EUR - Insurance", "Equity EUR - Media", "Equity EUR - Oil and Gas", "Equity EUR - Pers. And Houshold Goods", "Equity EUR - Retail", "Equity EUR - Technology", "Equity EUR - Telecom", "Equity EUR - Travel and Leisure", "Equity EUR - Utilities", "Equity - Canada", "Equity USA - Large cap", "Equity USA - Mid cap", "Equity USA - Small cap", "Equity USA - Consumer", "Equity USA - Financial Services", "Equity USA - Health/Biotechnology", "Equity USA - Industrials", "Equity USA - Technology", "Equity USA - Utilities", "Real Estate - Global", "Real Estate - EuroZone", "Real Estate - USA", "Real Estate - Asia", "Real Estate - UK", "EUR Money Market", "AUD Money Market", "CAD Money Market", "CHF Money Market", "GBP Money Market", "SEK Money Market", "USD Money Market", "Commodities - All", "Commodities - Energy", "Commodities - Precious Metals", "Commodities - Industrial Metals", "Commodities - Agriculture", "Commodities - Livestock", "Bond EUR - Global", "Bond EUR - Corporates", "Bond EUR - High Yield", "Bond USD - High Yield", "Bond - Emerging Markets", "Bond EUR - Gov. 1-5", "Bond EUR - Gov 1-3", "Bond EUR - Gov 3-5", "Bond EUR - Gov. 5-10", "Bond EUR - Gov 5-7", "Bond EUR - Gov 7-10", "Bond EUR - Gov >10", "Bond EUR - Inflation Linked", "Bond EUR - corporate AAA 1-3", "Bond EUR - corporate AAA 3-5", "Bond EUR - corporate AAA 5-7", "Bond EUR - corporate AAA 7-10", "Bond EUR - corporate AA 1-3", "Bond EUR - corporate AA 3-5", "Bond EUR - corporate AA 5-7", "Bond EUR - corporate AA 7-10", "Bond EUR - corporate A 1-3", "Bond EUR - corporate A 3-5", "Bond EUR - corporate A 5-7", "Bond EUR - corporate A 7-10", "Bond EUR - corporate BBB 1-3", "Bond EUR - corporate BBB 3-5", "Bond EUR - corporate BBB 5-7", "Bond EUR - corporate BBB 7-10", "Bond EUR - Convertibles", "Bond USD - Gov. 1-3", "Bond USD - Gov. 3-7", "Bond USD - Gov. 7-10", "Bond USD - Inflation Linked", "Bond USD - Corporates", "Bond USD - Convertibles", "Bond GBP - Corp 1-3", "Bond GBP - Corp 3-5", "Bond GBP - Corp 5-7", "Bond GBP - Corp 7-10", "Equity Asia Pacific ex Japan", "Equity Asia - Japan", "Equity Asia - Australia", "Equity Asia - Hong Kong", "Equity Asia - Singapore", "Equity Em. Mkts - Global", "Equity Em. Mkts - Eastern Europe", "Equity Em. Mkts - Middle East", "Equity Em. Mkts - Latin America", "Equity Em. Mkts - Brazil", "Equity Em. Mkts - China", "Equity Em. Mkts - India", "Equity Em. Mkts - Korea", "Equity Em. Mkts - Russia", "Equity Em. Mkts - South Africa", "Equity Em. Mkts - Taiwan", "Equity Em. Mkts - Thailand", "Equity Em. Mkts - Turkey", "Private Equity", "Equity Global - Cons. Discret.", "Equity Global - Consumer Staples", "Equity Global - Energy", "Equity Global - Financial", "Equity Global - Helathcare", "Equity Global - Industrial Goods", "Equity Global - Infrastructure", "Equity Global - Technology", "Equity Global - Telecom", "Equity Global - Utilities", "Equity Global World Index", "Equity Theme - Ageing Population", "Equity Theme - AI, Robotics", "Equity Theme - Clean Energy", "Equity Theme - Digital Security", "Equity Theme - Healthcare Innovation", "Equity Theme - Smart Mobility", "Equity Theme - Water"})
        Me.ManualMkt2.Location = New System.Drawing.Point(4, 7)
        Me.ManualMkt2.Name = "ManualMkt2"
        Me.ManualMkt2.Size = New System.Drawing.Size(208, 21)
        Me.ManualMkt2.TabIndex = 22
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ForeColor = System.Drawing.Color.Blue
        Me.Label45.Location = New System.Drawing.Point(6, 38)
        Me.Label45.MinimumSize = New System.Drawing.Size(48, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(113, 13)
        Me.Label45.TabIndex = 20
        Me.Label45.Text = "AdjBeta (manual entry)"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblEtpFx)
        Me.GroupBox7.Controls.Add(Me.Label78)
        Me.GroupBox7.Controls.Add(Me.txtIsinEtp)
        Me.GroupBox7.Controls.Add(Me.txtEtpCur)
        Me.GroupBox7.Controls.Add(Me.txtEtpName)
        Me.GroupBox7.Controls.Add(Me.txtEtpPrice)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.lblEtpIsin)
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.lblEtpCrncy)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.lblEtpName)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Location = New System.Drawing.Point(143, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(231, 111)
        Me.GroupBox7.TabIndex = 13
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "ETF/ETC info"
        '
        'lblEtpFx
        '
        Me.lblEtpFx.AutoSize = True
        Me.lblEtpFx.BackColor = System.Drawing.Color.White
        Me.lblEtpFx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEtpFx.Location = New System.Drawing.Point(162, 66)
        Me.lblEtpFx.Name = "lblEtpFx"
        Me.lblEtpFx.Size = New System.Drawing.Size(2, 15)
        Me.lblEtpFx.TabIndex = 15
        Me.lblEtpFx.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(116, 66)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(42, 13)
        Me.Label78.TabIndex = 14
        Me.Label78.Text = "Cambio"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIsinEtp
        '
        Me.txtIsinEtp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIsinEtp.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtIsinEtp.Location = New System.Drawing.Point(46, 83)
        Me.txtIsinEtp.Name = "txtIsinEtp"
        Me.txtIsinEtp.Size = New System.Drawing.Size(90, 20)
        Me.txtIsinEtp.TabIndex = 10
        '
        'txtEtpCur
        '
        Me.txtEtpCur.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtEtpCur.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEtpCur.Location = New System.Drawing.Point(46, 61)
        Me.txtEtpCur.Name = "txtEtpCur"
        Me.txtEtpCur.Size = New System.Drawing.Size(40, 20)
        Me.txtEtpCur.TabIndex = 9
        '
        'txtEtpName
        '
        Me.txtEtpName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtEtpName.Location = New System.Drawing.Point(46, 17)
        Me.txtEtpName.Name = "txtEtpName"
        Me.txtEtpName.Size = New System.Drawing.Size(166, 20)
        Me.txtEtpName.TabIndex = 8
        '
        'txtEtpPrice
        '
        Me.txtEtpPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtEtpPrice.Location = New System.Drawing.Point(46, 39)
        Me.txtEtpPrice.Name = "txtEtpPrice"
        Me.txtEtpPrice.Size = New System.Drawing.Size(65, 20)
        Me.txtEtpPrice.TabIndex = 7
        Me.txtEtpPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(5, 41)
        Me.Label19.MinimumSize = New System.Drawing.Size(35, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(39, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Prezzo"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEtpIsin
        '
        Me.lblEtpIsin.AutoSize = True
        Me.lblEtpIsin.Location = New System.Drawing.Point(43, 85)
        Me.lblEtpIsin.Name = "lblEtpIsin"
        Me.lblEtpIsin.Size = New System.Drawing.Size(0, 13)
        Me.lblEtpIsin.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 85)
        Me.Label21.MinimumSize = New System.Drawing.Size(35, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "ISIN"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEtpCrncy
        '
        Me.lblEtpCrncy.AutoSize = True
        Me.lblEtpCrncy.Location = New System.Drawing.Point(43, 64)
        Me.lblEtpCrncy.Name = "lblEtpCrncy"
        Me.lblEtpCrncy.Size = New System.Drawing.Size(0, 13)
        Me.lblEtpCrncy.TabIndex = 3
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 64)
        Me.Label23.MinimumSize = New System.Drawing.Size(35, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Valuta"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEtpName
        '
        Me.lblEtpName.AutoSize = True
        Me.lblEtpName.Location = New System.Drawing.Point(43, 20)
        Me.lblEtpName.Name = "lblEtpName"
        Me.lblEtpName.Size = New System.Drawing.Size(0, 13)
        Me.lblEtpName.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 20)
        Me.Label25.MinimumSize = New System.Drawing.Size(35, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(35, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Nome"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.BtnSubmitEtp)
        Me.GroupBox6.Controls.Add(Me.txtEtpIsin)
        Me.GroupBox6.Controls.Add(Me.btnGetEtpData)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.txtEtpCrncy)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(129, 164)
        Me.GroupBox6.TabIndex = 9
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Dati sull'ETF/ETC"
        '
        'BtnSubmitEtp
        '
        Me.BtnSubmitEtp.Enabled = False
        Me.BtnSubmitEtp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSubmitEtp.ImageKey = "database_add.png"
        Me.BtnSubmitEtp.ImageList = Me.ImageList1
        Me.BtnSubmitEtp.Location = New System.Drawing.Point(6, 135)
        Me.BtnSubmitEtp.Name = "BtnSubmitEtp"
        Me.BtnSubmitEtp.Size = New System.Drawing.Size(95, 24)
        Me.BtnSubmitEtp.TabIndex = 8
        Me.BtnSubmitEtp.Text = "Segnala ETP"
        Me.BtnSubmitEtp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSubmitEtp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSubmitEtp.UseVisualStyleBackColor = True
        '
        'txtEtpIsin
        '
        Me.txtEtpIsin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtEtpIsin.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEtpIsin.Location = New System.Drawing.Point(6, 37)
        Me.txtEtpIsin.Name = "txtEtpIsin"
        Me.txtEtpIsin.Size = New System.Drawing.Size(93, 20)
        Me.txtEtpIsin.TabIndex = 3
        '
        'btnGetEtpData
        '
        Me.btnGetEtpData.Image = My.Resources.Resources.si16
        Me.btnGetEtpData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetEtpData.Location = New System.Drawing.Point(6, 105)
        Me.btnGetEtpData.Name = "btnGetEtpData"
        Me.btnGetEtpData.Size = New System.Drawing.Size(95, 24)
        Me.btnGetEtpData.TabIndex = 7
        Me.btnGetEtpData.Text = " Info su ETP"
        Me.btnGetEtpData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGetEtpData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnGetEtpData, "Scarica le informazioni sull'ETF/ETC corrispondente a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "codice ISIN e valu" &
        "ta inseriti più sopra")
        Me.btnGetEtpData.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Codice ISIN"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(4, 63)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Valuta"
        '
        'txtEtpCrncy
        '
        Me.txtEtpCrncy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtEtpCrncy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEtpCrncy.Location = New System.Drawing.Point(6, 79)
        Me.txtEtpCrncy.Name = "txtEtpCrncy"
        Me.txtEtpCrncy.Size = New System.Drawing.Size(41, 20)
        Me.txtEtpCrncy.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtEtpCrncy, "Valuta di denominazione dello strumento (EUR, USD...)")
        '
        'BtnAddEtp
        '
        Me.BtnAddEtp.Image = My.Resources.Resources.add
        Me.BtnAddEtp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAddEtp.Location = New System.Drawing.Point(8, 176)
        Me.BtnAddEtp.Name = "BtnAddEtp"
        Me.BtnAddEtp.Size = New System.Drawing.Size(132, 24)
        Me.BtnAddEtp.TabIndex = 25
        Me.BtnAddEtp.Text = "Inserisci in portafoglio"
        Me.BtnAddEtp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnAddEtp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnAddEtp.UseVisualStyleBackColor = True
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.TabControl2)
        Me.TabPage13.Controls.Add(Me.lblFndAmount)
        Me.TabPage13.Controls.Add(Me.DesFndAmt)
        Me.TabPage13.Controls.Add(Me.fndUnits)
        Me.TabPage13.Controls.Add(Me.Label33)
        Me.TabPage13.Controls.Add(Me.GroupBox3)
        Me.TabPage13.Controls.Add(Me.GroupBox2)
        Me.TabPage13.Controls.Add(Me.BtnAddFnd)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(782, 206)
        Me.TabPage13.TabIndex = 3
        Me.TabPage13.Text = "SICAV"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage14)
        Me.TabControl2.Location = New System.Drawing.Point(140, 8)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(275, 192)
        Me.TabControl2.TabIndex = 27
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.txtNavDate)
        Me.TabPage6.Controls.Add(Me.Label35)
        Me.TabPage6.Controls.Add(Me.lblFndName)
        Me.TabPage6.Controls.Add(Me.lblFndFx)
        Me.TabPage6.Controls.Add(Me.Label31)
        Me.TabPage6.Controls.Add(Me.Label34)
        Me.TabPage6.Controls.Add(Me.Label81)
        Me.TabPage6.Controls.Add(Me.Label36)
        Me.TabPage6.Controls.Add(Me.Label39)
        Me.TabPage6.Controls.Add(Me.lblFndIsin)
        Me.TabPage6.Controls.Add(Me.txtFndPrice)
        Me.TabPage6.Controls.Add(Me.lblFndCrncy)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage6.Size = New System.Drawing.Size(267, 163)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "Fund Info"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'txtNavDate
        '
        Me.txtNavDate.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtNavDate.Location = New System.Drawing.Point(38, 100)
        Me.txtNavDate.Name = "txtNavDate"
        Me.txtNavDate.Size = New System.Drawing.Size(143, 20)
        Me.txtNavDate.TabIndex = 19
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(3, 104)
        Me.Label35.MinimumSize = New System.Drawing.Size(35, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(35, 13)
        Me.Label35.TabIndex = 18
        Me.Label35.Text = "dati al"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFndName
        '
        Me.lblFndName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFndName.Location = New System.Drawing.Point(38, 8)
        Me.lblFndName.Name = "lblFndName"
        Me.lblFndName.Size = New System.Drawing.Size(213, 20)
        Me.lblFndName.TabIndex = 8
        '
        'lblFndFx
        '
        Me.lblFndFx.AutoSize = True
        Me.lblFndFx.BackColor = System.Drawing.Color.White
        Me.lblFndFx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFndFx.Location = New System.Drawing.Point(97, 57)
        Me.lblFndFx.Name = "lblFndFx"
        Me.lblFndFx.Size = New System.Drawing.Size(2, 15)
        Me.lblFndFx.TabIndex = 17
        Me.lblFndFx.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(1, 10)
        Me.Label31.MinimumSize = New System.Drawing.Size(35, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 13)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Nome"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(1, 57)
        Me.Label34.MinimumSize = New System.Drawing.Size(35, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(35, 13)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "Crncy"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(77, 57)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(18, 13)
        Me.Label81.TabIndex = 16
        Me.Label81.Text = "Fx"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(1, 35)
        Me.Label36.MinimumSize = New System.Drawing.Size(35, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(35, 13)
        Me.Label36.TabIndex = 4
        Me.Label36.Text = "ISIN"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(1, 80)
        Me.Label39.MinimumSize = New System.Drawing.Size(35, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(35, 13)
        Me.Label39.TabIndex = 6
        Me.Label39.Text = "NAV"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFndIsin
        '
        Me.lblFndIsin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFndIsin.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lblFndIsin.Location = New System.Drawing.Point(38, 31)
        Me.lblFndIsin.Name = "lblFndIsin"
        Me.lblFndIsin.Size = New System.Drawing.Size(93, 20)
        Me.lblFndIsin.TabIndex = 10
        '
        'txtFndPrice
        '
        Me.txtFndPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFndPrice.Location = New System.Drawing.Point(38, 77)
        Me.txtFndPrice.Name = "txtFndPrice"
        Me.txtFndPrice.Size = New System.Drawing.Size(65, 20)
        Me.txtFndPrice.TabIndex = 7
        Me.txtFndPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFndCrncy
        '
        Me.lblFndCrncy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFndCrncy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lblFndCrncy.Location = New System.Drawing.Point(38, 54)
        Me.lblFndCrncy.Name = "lblFndCrncy"
        Me.lblFndCrncy.Size = New System.Drawing.Size(33, 20)
        Me.lblFndCrncy.TabIndex = 9
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.btnShowHist)
        Me.TabPage14.Controls.Add(Me.btnSaveFndBench)
        Me.TabPage14.Controls.Add(Me.btnAutoFndBench)
        Me.TabPage14.Controls.Add(Me.GrigliaBenchmark)
        Me.TabPage14.Controls.Add(Me.btnOpenFundAnalyzer)
        Me.TabPage14.Controls.Add(Me.btnAddMarket)
        Me.TabPage14.Location = New System.Drawing.Point(4, 25)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage14.Size = New System.Drawing.Size(267, 163)
        Me.TabPage14.TabIndex = 1
        Me.TabPage14.Text = "Benchmarking"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'btnShowHist
        '
        Me.btnShowHist.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnShowHist.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowHist.Image = My.Resources.Resources.calendar_24
        Me.btnShowHist.Location = New System.Drawing.Point(219, 3)
        Me.btnShowHist.Name = "btnShowHist"
        Me.btnShowHist.Size = New System.Drawing.Size(36, 27)
        Me.btnShowHist.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.btnShowHist, "Mostra lo storico delle definizioni di benchmark salvate")
        Me.btnShowHist.UseVisualStyleBackColor = True
        '
        'btnSaveFndBench
        '
        Me.btnSaveFndBench.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnSaveFndBench.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveFndBench.Image = My.Resources.Resources.save_16
        Me.btnSaveFndBench.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveFndBench.Location = New System.Drawing.Point(100, 3)
        Me.btnSaveFndBench.Name = "btnSaveFndBench"
        Me.btnSaveFndBench.Size = New System.Drawing.Size(62, 27)
        Me.btnSaveFndBench.TabIndex = 21
        Me.btnSaveFndBench.Text = " Save"
        Me.btnSaveFndBench.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaveFndBench.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSaveFndBench, "Salva il corrente benchmark di replica del fondo")
        Me.btnSaveFndBench.UseVisualStyleBackColor = True
        '
        'btnAutoFndBench
        '
        Me.btnAutoFndBench.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnAutoFndBench.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAutoFndBench.Image = My.Resources.Resources.wheel161
        Me.btnAutoFndBench.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAutoFndBench.Location = New System.Drawing.Point(41, 3)
        Me.btnAutoFndBench.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnAutoFndBench.Name = "btnAutoFndBench"
        Me.btnAutoFndBench.Size = New System.Drawing.Size(58, 27)
        Me.btnAutoFndBench.TabIndex = 3
        Me.btnAutoFndBench.Text = " Auto"
        Me.btnAutoFndBench.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAutoFndBench.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnAutoFndBench, "Avvia la procedura di costruzione automatica" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "del benchmark di replica")
        Me.btnAutoFndBench.UseVisualStyleBackColor = True
        '
        'GrigliaBenchmark
        '
        Me.GrigliaBenchmark.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Etched
        Me.GrigliaBenchmark.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle6
        Me.GrigliaBenchmark.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle6
        Me.GrigliaBenchmark.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GrigliaBenchmark.Header.Height = 16
        Me.GrigliaBenchmark.Header.Visible = False
        Me.GrigliaBenchmark.Location = New System.Drawing.Point(3, 35)
        Me.GrigliaBenchmark.Name = "GrigliaBenchmark"
        Me.GrigliaBenchmark.SingleClickEdit = True
        Me.GrigliaBenchmark.Size = New System.Drawing.Size(261, 125)
        Me.GrigliaBenchmark.TabIndex = 2
        '
        'btnOpenFundAnalyzer
        '
        Me.btnOpenFundAnalyzer.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnOpenFundAnalyzer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenFundAnalyzer.Image = My.Resources.Resources.fund_analyser_24
        Me.btnOpenFundAnalyzer.Location = New System.Drawing.Point(3, 3)
        Me.btnOpenFundAnalyzer.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnOpenFundAnalyzer.Name = "btnOpenFundAnalyzer"
        Me.btnOpenFundAnalyzer.Size = New System.Drawing.Size(37, 27)
        Me.btnOpenFundAnalyzer.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnOpenFundAnalyzer, "Apri lo strumento di analisi dei fondi per aiutarti a costruire un benchmark")
        Me.btnOpenFundAnalyzer.UseVisualStyleBackColor = True
        '
        'btnAddMarket
        '
        Me.btnAddMarket.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnAddMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddMarket.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddMarket.ImageKey = "icon_expand.gif"
        Me.btnAddMarket.ImageList = Me.ImageList1
        Me.btnAddMarket.Location = New System.Drawing.Point(163, 3)
        Me.btnAddMarket.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnAddMarket.Name = "btnAddMarket"
        Me.btnAddMarket.Size = New System.Drawing.Size(55, 27)
        Me.btnAddMarket.TabIndex = 4
        Me.btnAddMarket.Text = " ADD"
        Me.btnAddMarket.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAddMarket, "Aggiungi un nuovo mercato al benchmark" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "di replica del fondo corrente")
        Me.btnAddMarket.UseVisualStyleBackColor = True
        '
        'lblFndAmount
        '
        Me.lblFndAmount.AutoSize = True
        Me.lblFndAmount.BackColor = System.Drawing.Color.White
        Me.lblFndAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFndAmount.Location = New System.Drawing.Point(13, 153)
        Me.lblFndAmount.MinimumSize = New System.Drawing.Size(90, 0)
        Me.lblFndAmount.Name = "lblFndAmount"
        Me.lblFndAmount.Size = New System.Drawing.Size(90, 15)
        Me.lblFndAmount.TabIndex = 26
        Me.lblFndAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesFndAmt
        '
        Me.DesFndAmt.AutoSize = True
        Me.DesFndAmt.Location = New System.Drawing.Point(10, 137)
        Me.DesFndAmt.MinimumSize = New System.Drawing.Size(90, 0)
        Me.DesFndAmt.Name = "DesFndAmt"
        Me.DesFndAmt.Size = New System.Drawing.Size(90, 13)
        Me.DesFndAmt.TabIndex = 25
        Me.DesFndAmt.Text = "Amount in"
        Me.DesFndAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fndUnits
        '
        Me.fndUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.fndUnits.Location = New System.Drawing.Point(69, 109)
        Me.fndUnits.Name = "fndUnits"
        Me.fndUnits.Size = New System.Drawing.Size(64, 20)
        Me.fndUnits.TabIndex = 23
        Me.fndUnits.Text = "0"
        Me.fndUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.fndUnits, "Numero di quote da inserire in portafoglio")
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 112)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 13)
        Me.Label33.TabIndex = 22
        Me.Label33.Text = "N° shares"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnSubmitFund)
        Me.GroupBox3.Controls.Add(Me.comboCrncy)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.gridFunds)
        Me.GroupBox3.Controls.Add(Me.txtFndName)
        Me.GroupBox3.Controls.Add(Me.btnSearchFnd)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Location = New System.Drawing.Point(418, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 197)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Cerca SICAV per nome"
        '
        'btnSubmitFund
        '
        Me.btnSubmitFund.Enabled = False
        Me.btnSubmitFund.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSubmitFund.ImageKey = "database_add.png"
        Me.btnSubmitFund.ImageList = Me.ImageList1
        Me.btnSubmitFund.Location = New System.Drawing.Point(220, 55)
        Me.btnSubmitFund.Name = "btnSubmitFund"
        Me.btnSubmitFund.Size = New System.Drawing.Size(105, 24)
        Me.btnSubmitFund.TabIndex = 14
        Me.btnSubmitFund.Text = "Segnala SICAV"
        Me.btnSubmitFund.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSubmitFund.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSubmitFund, "Chiedi l'inserimento in anagrafica della SICAV corrente")
        Me.btnSubmitFund.UseVisualStyleBackColor = True
        '
        'comboCrncy
        '
        Me.comboCrncy.FormattingEnabled = True
        Me.comboCrncy.Location = New System.Drawing.Point(91, 56)
        Me.comboCrncy.Name = "comboCrncy"
        Me.comboCrncy.Size = New System.Drawing.Size(53, 21)
        Me.comboCrncy.TabIndex = 13
        Me.comboCrncy.Text = "EUR"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(3, 60)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(79, 13)
        Me.Label32.TabIndex = 12
        Me.Label32.Text = "Filtra per valuta"
        '
        'gridFunds
        '
        Me.gridFunds.AllowUserToAddRows = False
        Me.gridFunds.AllowUserToDeleteRows = False
        Me.gridFunds.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridFunds.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridFunds.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column17, Me.Column18, Me.Column19})
        Me.gridFunds.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gridFunds.GridColor = System.Drawing.Color.Gainsboro
        Me.gridFunds.Location = New System.Drawing.Point(3, 79)
        Me.gridFunds.Name = "gridFunds"
        Me.gridFunds.ReadOnly = True
        Me.gridFunds.RowHeadersVisible = False
        Me.gridFunds.RowHeadersWidth = 82
        Me.gridFunds.Size = New System.Drawing.Size(354, 115)
        Me.gridFunds.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.gridFunds, "Fai click su un fondo per aggiungerlo al portafoglio")
        '
        'Column17
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column17.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column17.HeaderText = "Crncy"
        Me.Column17.MinimumWidth = 10
        Me.Column17.Name = "Column17"
        Me.Column17.ReadOnly = True
        Me.Column17.Width = 42
        '
        'Column18
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column18.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column18.HeaderText = "ISIN"
        Me.Column18.MinimumWidth = 10
        Me.Column18.Name = "Column18"
        Me.Column18.ReadOnly = True
        Me.Column18.Width = 80
        '
        'Column19
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column19.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column19.HeaderText = "Fund Name"
        Me.Column19.MinimumWidth = 10
        Me.Column19.Name = "Column19"
        Me.Column19.ReadOnly = True
        Me.Column19.Width = 210
        '
        'txtFndName
        '
        Me.txtFndName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFndName.Location = New System.Drawing.Point(6, 33)
        Me.txtFndName.Name = "txtFndName"
        Me.txtFndName.Size = New System.Drawing.Size(208, 20)
        Me.txtFndName.TabIndex = 8
        '
        'btnSearchFnd
        '
        Me.btnSearchFnd.Image = My.Resources.Resources.Search_16
        Me.btnSearchFnd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearchFnd.Location = New System.Drawing.Point(220, 31)
        Me.btnSearchFnd.Name = "btnSearchFnd"
        Me.btnSearchFnd.Size = New System.Drawing.Size(66, 24)
        Me.btnSearchFnd.TabIndex = 10
        Me.btnSearchFnd.Text = "Cerca"
        Me.btnSearchFnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearchFnd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearchFnd.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(4, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(117, 13)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "Nome o parte del nome"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtFndIsin)
        Me.GroupBox2.Controls.Add(Me.btnFndToMatch)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtFndCrncy)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(129, 100)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Inserire dati SICAV"
        '
        'txtFndIsin
        '
        Me.txtFndIsin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFndIsin.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFndIsin.Location = New System.Drawing.Point(6, 35)
        Me.txtFndIsin.MaxLength = 12
        Me.txtFndIsin.Name = "txtFndIsin"
        Me.txtFndIsin.Size = New System.Drawing.Size(93, 20)
        Me.txtFndIsin.TabIndex = 3
        '
        'btnFndToMatch
        '
        Me.btnFndToMatch.Image = My.Resources.Resources.si16
        Me.btnFndToMatch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFndToMatch.Location = New System.Drawing.Point(53, 72)
        Me.btnFndToMatch.Name = "btnFndToMatch"
        Me.btnFndToMatch.Size = New System.Drawing.Size(70, 24)
        Me.btnFndToMatch.TabIndex = 7
        Me.btnFndToMatch.Text = "Get info"
        Me.btnFndToMatch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFndToMatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFndToMatch.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(4, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Codice ISIN"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 58)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 13)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Valuta"
        '
        'txtFndCrncy
        '
        Me.txtFndCrncy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFndCrncy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFndCrncy.Location = New System.Drawing.Point(6, 74)
        Me.txtFndCrncy.MaxLength = 3
        Me.txtFndCrncy.Name = "txtFndCrncy"
        Me.txtFndCrncy.Size = New System.Drawing.Size(41, 20)
        Me.txtFndCrncy.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtFndCrncy, "Valuta di denominazione del fondo")
        '
        'BtnAddFnd
        '
        Me.BtnAddFnd.Image = My.Resources.Resources.add
        Me.BtnAddFnd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAddFnd.Location = New System.Drawing.Point(6, 174)
        Me.BtnAddFnd.Name = "BtnAddFnd"
        Me.BtnAddFnd.Size = New System.Drawing.Size(132, 24)
        Me.BtnAddFnd.TabIndex = 24
        Me.BtnAddFnd.Text = "Inserisci in portafoglio"
        Me.BtnAddFnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    End Sub
End Class
