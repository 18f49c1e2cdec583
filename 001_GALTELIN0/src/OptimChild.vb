' Declares the Windows Forms child window's controls and components as fields, so that event
' handlers elsewhere in the partial class can attach to them with Handles clauses, which the
' WithEvents modifier allows. The fields cover a market grid, asset lists and trees, a background
' worker, file and print dialogs, several charts and a set of row and position labels and images.
' The Imports that name a type, Graphics and FileSystem, make those types' Shared members callable
' by bare name. They apply only inside this file, so other parts of the class need their own
' Imports.
Imports System.ComponentModel
Imports EvteRio.Windows.iGridLib
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OptimChild
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Private, unlike the Friend controls below, so only code inside this class can reach this
    ''' container of non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ListMain As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LblExpVol As System.Windows.Forms.Label
    Friend WithEvents LblExpRet As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TreeMain As System.Windows.Forms.TreeView
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Second file dialog alongside OpenFileEfrv; ShowDialog returns DialogResult.OK only when the
    ''' user confirms a file, so callers should test that before reading FileName.
    ''' </summary>
    Friend WithEvents OpenFileMkts As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DataGridMarkets As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Column10 is declared between Column7 and Column8, but declaration order does not fix display
    ''' order; that comes from the order the columns are added to the grid's Columns collection or
    ''' from DisplayIndex.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpenFileEfrv As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A CheckedListBox keeps ticked entries in CheckedItems separately from Items, so code that
    ''' reads the selection must use the checked collection rather than the full list.
    ''' </summary>
    Friend WithEvents SubAssetList As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ChkPositive As System.Windows.Forms.CheckBox
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrMkt As System.Windows.Forms.Label
    ''' <summary>
    ''' A single ToolTip serves any number of controls, with text attached per control through
    ''' SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TreeCanditate As System.Windows.Forms.TreeView
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents LblWait As System.Windows.Forms.Label
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so its handler must not touch these controls directly;
    ''' ProgressChanged and RunWorkerCompleted come back on the UI thread when RunWorkerAsync is
    ''' called from there, and calling RunWorkerAsync again while IsBusy is True throws.
    ''' </summary>
    Friend WithEvents BG_SubOptim As System.ComponentModel.BackgroundWorker
    Friend WithEvents BtnSubAllocation As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblNewExpVolBis As System.Windows.Forms.Label
    Friend WithEvents lblNewExpRetBis As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents lblNewExpVol As System.Windows.Forms.Label
    Friend WithEvents lblNewExpRet As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSuitTest As Button
    ''' <summary>
    ''' Like ComboConf and ComboPrevisioni, SelectedIndex is -1 and SelectedItem is Nothing until an
    ''' item is chosen, so readers of these boxes need to handle the empty case.
    ''' </summary>
    Friend WithEvents cb_Crncy As ComboBox
    ''' <summary>
    ''' Twenty-one labels named by row R1 to R3 and position P1 to P7, matching the seven LblP and
    ''' ImgRisk fields; as separate fields, code must set each one by name or look them up through a
    ''' Controls collection.
    ''' </summary>
    Friend WithEvents lblR3P1 As Label
    Friend WithEvents lblR3P2 As Label
    Friend WithEvents lblR3P3 As Label
    Friend WithEvents lblR3P4 As Label
    Friend WithEvents lblR3P5 As Label
    Friend WithEvents lblR3P6 As Label
    Friend WithEvents lblR3P7 As Label
    Friend WithEvents lblR2P1 As Label
    Friend WithEvents lblR2P2 As Label
    Friend WithEvents lblR2P3 As Label
    Friend WithEvents lblR2P4 As Label
    Friend WithEvents lblR2P5 As Label
    Friend WithEvents lblR2P6 As Label
    Friend WithEvents lblR2P7 As Label
    Friend WithEvents lblR1P1 As Label
    Friend WithEvents lblR1P2 As Label
    Friend WithEvents lblR1P3 As Label
    Friend WithEvents lblR1P4 As Label
    Friend WithEvents lblR1P5 As Label
    Friend WithEvents lblR1P6 As Label
    Friend WithEvents lblR1P7 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents ImgRisk3 As PictureBox
    Friend WithEvents LblP1 As Label
    Friend WithEvents LblP2 As Label
    Friend WithEvents LblP3 As Label
    Friend WithEvents LblP4 As Label
    Friend WithEvents LblP5 As Label
    Friend WithEvents LblP6 As Label
    Friend WithEvents LblP7 As Label
    Friend WithEvents ImgRisk1 As PictureBox
    Friend WithEvents ImgRisk2 As PictureBox
    Friend WithEvents ImgRisk4 As PictureBox
    Friend WithEvents ImgRisk5 As PictureBox
    Friend WithEvents ImgRisk6 As PictureBox
    Friend WithEvents ImgRisk7 As PictureBox
    ''' <summary>
    ''' TabPage8 is declared after TabPage9, yet the order the tabs appear in follows the
    ''' TabControl's TabPages collection, not the field order.
    ''' </summary>
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents ClassChart As DataVisualization.Charting.Chart
    Friend WithEvents CrncyChart As DataVisualization.Charting.Chart
    Friend WithEvents GeoChart As DataVisualization.Charting.Chart
    Friend WithEvents VarChart As DataVisualization.Charting.Chart
    Friend WithEvents ChartCone As DataVisualization.Charting.Chart
    Friend WithEvents ComboConf As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents btnPrintReport As Button
    ''' <summary>
    ''' The print dialog only gathers printer settings; printing needs a document assigned to it
    ''' before ShowDialog.
    ''' </summary>
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents ChartXY As DataVisualization.Charting.Chart
    Friend WithEvents MR_Chart As DataVisualization.Charting.Chart
    Friend WithEvents TabPage10 As TabPage
    Friend WithEvents DiversChart As DataVisualization.Charting.Chart
    Friend WithEvents lblDivPower As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents ComboPrevisioni As ComboBox

End Class
