' Declares the Windows Forms controls of a questionnaire form: a tab control whose pages hold
' question text boxes and radio-button answers, plus picture boxes, a language combo box, a
' progress bar, action buttons and a block of result labels. Every control is a Friend WithEvents
' field, so any code in the class can reach it and attach handlers with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Questionnaire
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer container for non-visual components; it is typed as the IContainer interface, so
    ''' any component placed in it is reached only through that interface.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Quiz holds the question pages; the tab pages are numbered fields, but only pages 1, 2 and 11
    ''' have their group box, question text box and answers declared here under matching numbers.
    ''' </summary>
    Friend WithEvents Quiz As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents box As System.Windows.Forms.GroupBox
    Friend WithEvents Q1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' RadioButtons that share a parent container are mutually exclusive in Windows Forms, so
    ''' keeping one answer per question depends on each answer set having its own container.
    ''' </summary>
    Friend WithEvents A1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents A1_2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Q2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The seven answers for question 2 are declared out of numeric order; field order has no
    ''' effect on where or in what order the buttons appear.
    ''' </summary>
    Friend WithEvents A2_7 As System.Windows.Forms.RadioButton
    Friend WithEvents A2_1 As System.Windows.Forms.RadioButton
    Friend WithEvents A2_6 As System.Windows.Forms.RadioButton
    Friend WithEvents A2_2 As System.Windows.Forms.RadioButton
    Friend WithEvents A2_5 As System.Windows.Forms.RadioButton
    Friend WithEvents A2_3 As System.Windows.Forms.RadioButton
    Friend WithEvents A2_4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Question 11 pairs an image with its text box and three answers.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Q11 As System.Windows.Forms.TextBox
    Friend WithEvents A11_1 As System.Windows.Forms.RadioButton
    Friend WithEvents A11_2 As System.Windows.Forms.RadioButton
    Friend WithEvents A11_3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage19 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage20 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage21 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage22 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage23 As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' A ToolTip shows hint text for the controls it is given text for.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' These unqualified type names resolve to the same System.Windows.Forms types as the fully
    ''' qualified fields above, through namespace imports.
    ''' </summary>
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    ''' <summary>
    ''' Answers for question 23 are declared without their own group box or question field in this
    ''' list.
    ''' </summary>
    Friend WithEvents A23_1 As RadioButton
    Friend WithEvents A23_2 As RadioButton
    Friend WithEvents GroupBox24 As GroupBox
    Friend WithEvents A25_4 As RadioButton
    Friend WithEvents Q25 As TextBox
    Friend WithEvents A25_3 As RadioButton
    Friend WithEvents A25_1 As RadioButton
    Friend WithEvents A25_2 As RadioButton
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label26 As Label
    Friend WithEvents btnEvaluate As Button
    Friend WithEvents Label27 As Label
    ''' <summary>
    ''' Only the selected item of this ComboBox is a single value; no language list is fixed by
    ''' these declarations.
    ''' </summary>
    Friend WithEvents ComboLanguage As ComboBox
    Friend WithEvents TabPage26 As TabPage
    Friend WithEvents btnClient As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblCode As Label
    Friend WithEvents lblName As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label30 As Label
    ''' <summary>
    ''' A ProgressBar throws ArgumentOutOfRangeException if Value is set outside its Minimum to
    ''' Maximum range, so any code filling it must stay within those bounds.
    ''' </summary>
    Friend WithEvents ProgressTtl As ProgressBar
    Friend WithEvents Label43 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label31 As Label
    ''' <summary>
    ''' Result labels come in triplets (wgh, profile, score) for each of the CO, RC and RT prefixes,
    ''' so a new result row needs all three fields added together.
    ''' </summary>
    Friend WithEvents lblCOwgh As Label
    Friend WithEvents lblCOprofile As Label
    Friend WithEvents lblCOscore As Label
    Friend WithEvents lblRCwgh As Label
    Friend WithEvents lblRCprofile As Label
    Friend WithEvents lblRCscore As Label
    Friend WithEvents lblRTwgh As Label
    Friend WithEvents lblRTprofile As Label
    Friend WithEvents lblRTscore As Label
    Friend WithEvents lblProfile As Label
    ''' <summary>
    ''' btnSave is the final control declared here.
    ''' </summary>
    Friend WithEvents btnSave As Button
End Class
