' Declares part of a designer-generated Windows Forms class: Friend WithEvents controls, whose
' Handles clauses can bind to their events, plus images for the panel toggles and an array of
' FxRates held as form state.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataGridViewCellStyle
Imports System.Windows.Forms.Form
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Math
Imports GALTELIN._0.PublicStructures
Imports GALTELIN._0.PublicFunctions
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents lblTargetPrice As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    ''' <summary>
    ''' Though named with the lbl prefix, this is a TextBox, so code using it gets TextBox members
    ''' such as multiline text and scrolling rather than Label ones.
    ''' </summary>
    Friend WithEvents lblDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents lblIndustria As System.Windows.Forms.Label
    Friend WithEvents lblSettore As System.Windows.Forms.Label
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents lblPaese As System.Windows.Forms.Label
    Friend WithEvents lblBorsa As System.Windows.Forms.Label
    Friend WithEvents lblDvd As System.Windows.Forms.Label
    Friend WithEvents lblDvdYld As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents lblPE As System.Windows.Forms.Label
    Friend WithEvents lblEPS As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new ComboBox to it moves any Handles-bound
    ''' handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents ComboPrevisioni As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Images of the load and save panels' toggles: ImgOpen / ImgSaveOpen while collapsed (the
    ''' designer's Open16), ImgClose while expanded.
    ''' </summary>
    Private ImgClose As Image = My.Resources._1uparrow, ImgOpen As Image = My.Resources.Open16, ImgSaveOpen As Image = My.Resources.Open16
    ''' <summary>
    ''' Declared without a size, the array is Nothing until assigned, so indexing it or reading
    ''' Length first throws a NullReferenceException.
    ''' </summary>
    Private Currencies() As FxRates
End Class
