' Declares private helper types for this form: a structure pairing a market name with a subtotal
' amount, and a nested class carrying an asset array.
Imports System.Math
Imports System.Data.OleDb
Imports EvteRio.Windows.iGridLib

Imports GALTELIN._0.PublicStructures
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class OptimChild
    Inherits System.Windows.Forms.Form

#Region "Structures"
    ''' <summary>Sub Totals Structure</summary>
    Private Structure Subtotals
        ''' <summary>Market Name</summary>
        Public MktName As String
        ''' <summary>Sub Total Amount</summary>
        Public TtlAmnt As Double
    End Structure
#End Region

    Private Class BackGroundSubOptim
        ''' <summary>
        ''' Declared without a size, so it stays Nothing until an array is assigned.
        ''' </summary>
        Public ActiveAssets() As MarkowAssetClass
    End Class

End Class
