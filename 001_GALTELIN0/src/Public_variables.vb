Imports GALTELIN._0.PublicStructures


''' <summary>
''' Globals: arrays are Nothing until assigned, and every form shares one copy.
''' </summary>
Module public_variables
    Public AVSYMBOL As String
    Public RTTICKER As String

    'Array to store info about QS name and ticker for single client Universe of Funds
    Public FundBenchmark() As WebFunctions.ListOfBenchmarks
    'Array of global defined look through result:
    Public LookThrough() As WebFunctions.Fund
    Public Analisi As WebFunctions.FundAggregation

End Module
