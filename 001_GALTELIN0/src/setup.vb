' Lets the user pick a data folder, then builds one settings record that points the data files at
' that folder, prepares those files on disk and passes the record to
' DataBaseFunctions.SaveUserSettings. Control runs top to bottom in the folder button handler:
' each block sets a file name and path, and most blocks also create the file with a StreamWriter
' that is closed at once, which leaves an empty file. Four files that already exist are emptied
' only after the user confirms, while six others are emptied every time a folder is chosen. The
' settings are saved last, so cancelling the folder dialog leaves both the files and the saved
' settings untouched. On load the form points its embedded browser at a fixed download page.
Imports System.IO
Public Class setup

    ''' <summary>
    ''' Every path below is built from DefaultFolder.Text rather than from the dialog result, so the
    ''' text box must already hold the new folder before any file is created.
    ''' </summary>
    Private Sub btnFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnFolder.Click
        ' Any result other than OK, such as Cancel or closing the dialog, leaves here, before any
        ' file is touched and before anything is saved.
        If FolderBrowser.ShowDialog() <> DialogResult.OK Then Exit Sub
        DefaultFolder.Text = FolderBrowser.SelectedPath
        Dim UsSettings As PublicStructures.UserSettings
        UsSettings.DfltFolder = DefaultFolder.Text
        '==================================================================================================
        ' Customers Database
        '==================================================================================================
        UsSettings.CldbFile = "Customers.cldb"
        ' Each file keeps its name and its folder in separate fields, while the path used on disk
        ' joins them with a backslash, e.g. a folder of D:\Data gives D:\Data\Customers.cldb.
        UsSettings.CldbPath = DefaultFolder.Text

        ' An existing customers file is emptied only if the user answers OK, and on Cancel it is
        ' kept as is. A missing file is always created empty.
        If System.IO.File.Exists(DefaultFolder.Text & "\Customers.cldb") = True Then
            Dim msgres As DialogResult
            msgres = MsgBox("Cancellare tutti i dati dei clienti salvati?", MsgBoxStyle.OkCancel, "Ripristinare il database clienti?")
            If msgres = DialogResult.OK Then
                ' A StreamWriter opened on a path without the append flag creates the file or
                ' truncates an existing one to zero length. Closing it straight away leaves an
                ' empty file and releases the handle.
                Dim CreateDefaultFileCust As New System.IO.StreamWriter(DefaultFolder.Text & "\Customers.cldb")
                CreateDefaultFileCust.Close()
            End If
        Else
            Dim CreateDefaultFileCust As New System.IO.StreamWriter(DefaultFolder.Text & "\Customers.cldb")
            CreateDefaultFileCust.Close()
        End If

        '==================================================================================================
        ' PARAMETERS
        '==================================================================================================
        UsSettings.EfrvFile = "Parameters.efrv"
        UsSettings.EfrvPath = DefaultFolder.Text
        ' Unlike the customers file, the parameters file is truncated without a prompt, so any
        ' content it already holds in the chosen folder is lost each time a folder is picked.
        Dim CreateDefaultFileParms As New System.IO.StreamWriter(DefaultFolder.Text & "\Parameters.efrv")
        CreateDefaultFileParms.Close()
        '==================================================================================================
        ' CORRELATIONS
        '==================================================================================================
        UsSettings.RfctFile = "Correlations.rfct"
        UsSettings.RfctPath = DefaultFolder.Text
        ' Same unconditional truncation as the parameters file. The optimization, portfolio, funds
        ' and FX files below follow the same pattern.
        Dim CreateDefaultFileCorr As New System.IO.StreamWriter(DefaultFolder.Text & "\Correlations.rfct")
        CreateDefaultFileCorr.Close()
        '==================================================================================================
        ' OPTIMIZATION
        '==================================================================================================
        UsSettings.OptpFile = "Optimization.optp"
        UsSettings.OptpPath = DefaultFolder.Text
        Dim CreateDefaultFileOptizm As New System.IO.StreamWriter(DefaultFolder.Text & "\Optimization.optp")
        CreateDefaultFileOptizm.Close()
        '==================================================================================================
        ' PORTFOLIO DATABASE
        '==================================================================================================
        UsSettings.CptfFile = "PortfolioDB.cptf"
        UsSettings.CptfPath = DefaultFolder.Text
        Dim CreateDefaultFilePrtflDb As New System.IO.StreamWriter(DefaultFolder.Text & "\PortfolioDB.cptf")
        CreateDefaultFilePrtflDb.Close()
        '==================================================================================================
        ' FUNDS DEFAULT DATABASE
        '==================================================================================================
        UsSettings.FndbFile = "Default.fndb"
        UsSettings.FndbPath = DefaultFolder.Text
        Dim CreateDefaultFileFundDb As New System.IO.StreamWriter(DefaultFolder.Text & "\Default.fndb")
        CreateDefaultFileFundDb.Close()
        '==================================================================================================
        ' FX DATABASE
        '==================================================================================================
        UsSettings.FxdbFile = "FXdatabase.fxdb"
        UsSettings.FxdbPath = DefaultFolder.Text
        Dim CreateDefaultFileFxDb As New System.IO.StreamWriter(DefaultFolder.Text & "\FXdatabase.fxdb")
        CreateDefaultFileFxDb.Close()
        '==================================================================================================
        ' EFFICIENT ASSET ALLOCATION DATABASE
        '==================================================================================================
        UsSettings.EfaaFile = "EfficientAA.efaa"
        UsSettings.EfaaPath = DefaultFolder.Text
        ' Same confirm-then-truncate pattern as the customers file, applied here to the saved
        ' asset allocations.
        If System.IO.File.Exists(DefaultFolder.Text & "\EfficientAA.efaa") = True Then
            Dim msgres As DialogResult
            msgres = MsgBox("Eliminare tutte le asset allocation salvate?", MsgBoxStyle.OkCancel, "Cancellare le Asset Allocation salvate?")
            If msgres = DialogResult.OK Then
                Dim CreateDefaultFileSxAA As New System.IO.StreamWriter(DefaultFolder.Text & "\EfficientAA.efaa")
                CreateDefaultFileSxAA.Close()
            End If
        Else
            Dim CreateDefaultFileSxAA As New System.IO.StreamWriter(DefaultFolder.Text & "\EfficientAA.efaa")
            CreateDefaultFileSxAA.Close()
        End If
        '==================================================================================================
        ' UNIVERSES DEFAULT DATABASE
        '==================================================================================================
        UsSettings.FnduFile = "universe.fndu"
        UsSettings.FnduPath = DefaultFolder.Text
        ' Same confirm-then-truncate pattern for the fund universes file. Only OK empties an
        ' existing file.
        If System.IO.File.Exists(DefaultFolder.Text & "\universe.fndu") = True Then
            Dim msgres As DialogResult
            msgres = MsgBox("Cancellare tutti gli universi di fondi salvati?", MsgBoxStyle.OkCancel, "Delete Fund Universes?")
            If msgres = DialogResult.OK Then
                Dim CreateDefaultFileUni As New System.IO.StreamWriter(DefaultFolder.Text & "\universe.fndu")
                CreateDefaultFileUni.Close()
            End If
        Else
            Dim CreateDefaultFileUni As New System.IO.StreamWriter(DefaultFolder.Text & "\universe.fndu")
            CreateDefaultFileUni.Close()
        End If
        '==================================================================================================
        ' RISK PROFILING DATABASE
        '==================================================================================================
        If System.IO.File.Exists(DefaultFolder.Text & "\SavedCrp.rpqs") = True Then
            Dim msgres As DialogResult
            msgres = MsgBox("Desideri cancellare tutti i questionari di profilazione salvati?", MsgBoxStyle.OkCancel, "Cancella il database dei questionari?")
            If msgres = DialogResult.OK Then
                Dim CreateDefaultFileRsk As New System.IO.StreamWriter(DefaultFolder.Text & "\SavedCrp.rpqs")
                CreateDefaultFileRsk.Close()
            End If
        Else
            Dim CreateDefaultFileRsk As New System.IO.StreamWriter(DefaultFolder.Text & "\SavedCrp.rpqs")
            CreateDefaultFileRsk.Close()
        End If

        '==================================================================================================
        ' MARKETS DATABASE
        '==================================================================================================
        UsSettings.MkdbFile = "Markets.mkdb"
        ' The markets, market risk, auto market risk and CRP settings files are only recorded in
        ' the settings here. No file is created or emptied for them, so whatever already sits in
        ' the folder is left alone.
        UsSettings.MkdbPath = DefaultFolder.Text
        '==================================================================================================
        ' MARKET RISK
        '==================================================================================================
        UsSettings.MkrpFile = "MarketRisk.mkrp"
        UsSettings.MkrpPath = DefaultFolder.Text
        '==================================================================================================
        ' AUTO MARKET RISK SETTINGS
        '==================================================================================================
        UsSettings.AmrpFile = "AutoMarketRisk.amrp"
        UsSettings.AmrpPath = DefaultFolder.Text
        '==================================================================================================
        ' CRP SETTINGS
        '==================================================================================================
        UsSettings.ClrpFile = "CrpSettings.clrp"      'file with CRP settings
        UsSettings.ClrpPath = DefaultFolder.Text      'path of CRP settings file
        '==================================================================================================
        ' CHART SETTINGS
        '==================================================================================================
        UsSettings.P1 = 1          'Frontiers chart
        UsSettings.P2 = 1          'Equity chart
        UsSettings.P3 = 1          'Assets chart
        UsSettings.P4 = 1          'Liquidity chart
        UsSettings.P5 = 1          'Drawdowns chart
        UsSettings.P6 = 1          'Consistency chart
        UsSettings.P7 = 1          'Efficient AA Equity chart
        UsSettings.M1 = 1          'MonteCarlo
        UsSettings.M2 = 1          'MonteCarlo with fuzzy type
        UsSettings.M3 = 1          'MonteCarlo with Rnd type
        UsSettings.M4 = 1          'MonteCarlo with boundaries
        UsSettings.M5 = 1          'Fan chart
        '==================================================================================================
        ' ENCRYPTION KEY
        '==================================================================================================
        UsSettings.EncryptionKey = "0000"
        '==================================================================================================
        ' USERS' SETTINGS
        '==================================================================================================
        UsSettings.UserRole = ""
        ' The user identity fields start blank. Row1 to Row3 carry a default Italian text split
        ' over three lines, and Row4 to Row6 are left empty.
        UsSettings.UserName = ""
        UsSettings.UserPhone = ""
        UsSettings.UserEmail = ""
        UsSettings.UserCompany = ""
        UsSettings.Row1 = "Questo report previsionale si basa su stime di rendimenti, volatilità e correlazioni per i principali mercati finanziari globali. In quanto"
        UsSettings.Row2 = "prospettico, è soggetto a rischi e incertezze che possono causare differenze, anche molto rilevanti, tra previsioni e risultati concreti."
        UsSettings.Row3 = "Il presente documento è frutto di elaborazioni e previsioni basate su dati che riteniamo affidabili."
        UsSettings.Row4 = ""
        UsSettings.Row5 = ""
        UsSettings.Row6 = ""
        UsSettings.PointSelected = 2
        UsSettings.PointGeneric = 3
        ' The three weights add up to 100 (45 + 35 + 20).
        UsSettings.RTwgh = 45
        UsSettings.RCwgh = 35
        UsSettings.COwgh = 20
        UsSettings.FreeTrial = "FT001"
        '==================================================================================================
        ' SAVE USER SETTINGS
        '==================================================================================================
        DataBaseFunctions.SaveUserSettings(UsSettings)
    End Sub

    Private Sub setup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Loads the embedded browser with a fixed download page each time the form loads. Nothing
        ' here waits for or checks the result of the navigation.
        WebBrowser1.Navigate("http://www.fundsdownload.example/EF3_data/download.html")
    End Sub
End Class
