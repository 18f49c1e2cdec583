<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Modal_mkt_choice
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboMkt = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(369, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Scegliere un mercato dalla lista"
        '
        'ComboMkt
        '
        Me.ComboMkt.FormattingEnabled = True
        Me.ComboMkt.Items.AddRange(New Object() {"Equity EU - Large cap", "Equity EU - Mid cap", "Equity EU - Austria", "Equity EU - Belgium", "Equity EU - Denmark", "Equity EU - France", "Equity EU - Germany", "Equity EU - Italy", "Equity EU - Netherland", "Equity EU - Norway", "Equity EU - Spain", "Equity EU - Sweden", "Equity EU - Swizerland", "Equity EU - UK", "Equity EUR - Automobiles & Parts", "Equity EUR - Banks", "Equity EUR - Basic Resources", "Equity EUR - Chemicals", "Equity EUR - Construction and Materials", "Equity EUR - Financial Services", "Equity EUR - Food and Bev", "Equity EUR - Health Care", "Equity EUR - Industrial Goods and Serv", "Equity EUR - Insurance", "Equity EUR - Media", "Equity EUR - Oil and Gas", "Equity EUR - Pers. And Houshold Goods", "Equity EUR - Retail", "Equity EUR - Technology", "Equity EUR - Telecom", "Equity EUR - Travel and Leisure", "Equity EUR - Utilities", "Equity - Canada", "Equity USA - Large cap", "Equity USA - Mid cap", "Equity USA - Small cap", "Equity USA - Consumer", "Equity USA - Financial Services", "Equity USA - Health/Biotechnology", "Equity USA - Industrials", "Equity USA - Technology", "Equity USA - Utilities", "Equity Global - Cons. Discret.", "Equity Global - Consumer Staples", "Equity Global - Energy", "Equity Global - Financial", "Equity Global - Helathcare", "Equity Global - Industrial Goods", "Equity Global - Infrastructure", "Equity Global - Technology", "Equity Global - Telecom", "Equity Global - Utilities", "Equity Global World Index", "Equity Theme - Ageing Population", "Equity Theme - AI, Robotics", "Equity Theme - Clean Energy", "Equity Theme - Digital Security", "Equity Theme - Healthcare Innovation", "Equity Theme - Smart Mobility", "Equity Theme - Water", "Real Estate - Global", "Real Estate - EuroZone", "Real Estate - USA", "Real Estate - Asia", "Real Estate - UK", "Commodities - All", "Commodities - Energy", "Commodities - Precious Metals", "Commodities - Industrial Metals", "Commodities - Agriculture", "Commodities - Livestock", "Bond EUR - Convertibles", "Bond EUR - Global", "Bond EUR - Corporates", "Bond EUR - High Yield", "Bond EUR - Gov. 1-5", "Bond EUR - Gov 1-3", "Bond EUR - Gov 3-5", "Bond EUR - Gov. 5-10", "Bond EUR - Gov 5-7", "Bond EUR - Gov 7-10", "Bond EUR - Gov >10", "Bond EUR - Inflation Linked", "Bond EUR - corporate AAA 1-3", "Bond EUR - corporate AAA 3-5", "Bond EUR - corporate AAA 5-7", "Bond EUR - corporate AAA 7-10", "Bond EUR - corporate AA 1-3", "Bond EUR - corporate AA 3-5", "Bond EUR - corporate AA 5-7", "Bond EUR - corporate AA 7-10", "Bond EUR - corporate A 1-3", "Bond EUR - corporate A 3-5", "Bond EUR - corporate A 5-7", "Bond EUR - corporate A 7-10", "Bond EUR - corporate BBB 1-3", "Bond EUR - corporate BBB 3-5", "Bond EUR - corporate BBB 5-7", "Bond EUR - corporate BBB 7-10", "Bond USD - Convertibles", "Bond USD - Gov. 1-3", "Bond USD - Gov. 3-7", "Bond USD - Gov. 7-10", "Bond USD - Inflation Linked", "Bond USD - Corporates", "Bond USD - High Yield", "Bond GBP - Corp 1-3", "Bond GBP - Corp 3-5", "Bond GBP - Corp 5-7", "Bond GBP - Corp 7-10", "Equity Asia Pacific ex Japan", "Equity Asia - Japan", "Equity Asia - Australia", "Equity Asia - Hong Kong", "Equity Asia - Singapore", "Equity Em. Mkts - Global", "Equity Em. Mkts - Latin America", "Equity Em. Mkts - Eastern Europe", "Equity Em. Mkts - Middle East", "Equity Em. Mkts - Brazil", "Equity Em. Mkts - China", "Equity Em. Mkts - India", "Equity Em. Mkts - Korea", "Equity Em. Mkts - Russia", "Equity Em. Mkts - South Africa", "Equity Em. Mkts - Taiwan", "Equity Em. Mkts - Thailand", "Equity Em. Mkts - Turkey", "Private Equity", "Bond - Emerging Markets", "EUR Money Market", "AUD Money Market", "CAD Money Market", "CHF Money Market", "GBP Money Market", "SEK Money Market", "USD Money Market"})
        Me.ComboMkt.Location = New System.Drawing.Point(12, 73)
        Me.ComboMkt.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboMkt.Name = "ComboMkt"
        Me.ComboMkt.Size = New System.Drawing.Size(534, 33)
        Me.ComboMkt.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Green
        Me.Button1.Location = New System.Drawing.Point(118, 165)
        Me.Button1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(132, 44)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Red
        Me.Button2.Location = New System.Drawing.Point(262, 165)
        Me.Button2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(132, 44)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "ANNULLA"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Modal_mkt_choice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 262)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ComboMkt)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Modal_mkt_choice"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents ComboMkt As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
End Class
