Imports System.Reflection

' The first start (setup), the settings file, and the data files every job reads
' (shipped in 001_GALTELIN0/data), read through the program's own parsers and lookups.
Public Class DataTests

    <Fact>
    Public Sub FirstStart_SetupCreatesFilesAndSettings_SecondStartSkipsSetup()
        ' UseTempDataFolder returns the folder the test works in, and each listed file must
        ' already be there. The file name is passed as the failure message, so a failure names the
        ' file that is missing.
        Dim dir = TestData.UseTempDataFolder()
        For Each f In {"Customers.cldb", "Parameters.efrv", "Correlations.rfct", "Optimization.optp", "PortfolioDB.cptf",
                       "Default.fndb", "FXdatabase.fxdb", "EfficientAA.efaa", "universe.fndu", "SavedCrp.rpqs"}
            Assert.True(File.Exists(Path.Combine(dir, f)), f)
        Next
        Dim sett = GetSavedUserSettings()
        ' All four folder settings point at that same folder, and the four file names below are
        ' the values the settings hold after the first start.
        Assert.Equal({dir, dir, dir, dir}, {sett.DfltFolder, sett.MkdbPath, sett.ClrpPath, sett.FxdbPath})
        Assert.Equal({"Markets.mkdb", "MarketRisk.mkrp", "AutoMarketRisk.amrp", "CrpSettings.clrp"}, {sett.MkdbFile, sett.MkrpFile, sett.AmrpFile, sett.ClrpFile})

        ' The second start finds settings.stgs and opens no setup dialog.
        Using main As New frmMain
            ' CheckConfiguration is a private instance method, so it is reached by reflection.
            ' AnswerDialogs runs it and returns the dialogs it opened, and with settings.stgs
            ' present there must be none.
            Dim dialogs = TestData.AnswerDialogs(Sub() GetType(frmMain).GetMethod("CheckConfiguration", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, Nothing))
            Assert.Empty(dialogs)
        End Using
    End Sub

    <Fact>
    Public Sub UserSettings_RoundTrip()
        ' Every encoded field gets its own value (RpqsPath/RpqsFile are not in the settings record).
        Dim boxed As ValueType = New UserSettings ' ValueType: VB copies a boxed structure held As Object
        ' n numbers the kept fields so that no two fields share a value. A parser that swaps or
        ' drops a field then yields a structure that differs from s.
        Dim n = 0
        For Each f In GetType(UserSettings).GetFields().Where(Function(x) Not x.Name.StartsWith("Rpqs"))
            n += 1
            ' A string field reached as, say, the third kept field gets its own name followed by "
            ' à3". The accented character also checks that encoding and parsing keep non-ASCII
            ' text. Any other field gets the boxed Integer n.
            f.SetValue(boxed, If(f.FieldType Is GetType(String), CObj(f.Name & " à" & n), CObj(n)))
        Next
        ' Unboxing after the loop gives a structure carrying every SetValue, because all the edits
        ' went into the one boxed copy.
        Dim s = CType(boxed, UserSettings)
        ' Comparing the whole structure means EncodeUserSettings followed by ParseUserSettings
        ' must restore every field.
        Assert.Equal(s, ParseUserSettings(EncodeUserSettings(s)))
    End Sub

    <Fact>
    Public Sub ShippedRecords_ParseAndEncodeBackUnchanged()
        ' Reads the files in ShippedDataFolder, not the copies in a temp folder, so the records
        ' checked are the ones that ship.
        Dim lines = Function(f As String) File.ReadAllLines(Path.Combine(TestData.ShippedDataFolder(), f))
        ' Each record must encode back to exactly the same text, so a parser/encoder pair that
        ' drops, reorders or reformats a field fails on the first line it touches.
        For Each l In lines("Markets.mkdb")
            Assert.Equal(l, EncodeMarketRecord(ParseMarketData(l)))
        Next
        For Each l In lines("MarketRisk.mkrp")
            Assert.Equal(l, EncodeMarketRisk(ParseMarketRisk(l)))
        Next
        For Each l In lines("AutoMarketRisk.amrp")
            Assert.Equal(l, EncodeAutomaticMarketRisk(ParseAutomaticMarketRisk(l)))
        Next
        For Each l In lines("Preferred.pref")
            Assert.Equal(l, EncodePrefInstrument(ParsePrefInstr(l)))
        Next
        ' Client risk profiles are compared by value after a round trip, not by text, and the file
        ' must hold profiles 1 to 7 in that order.
        Dim profiles = lines("CrpSettings.clrp").Select(Function(l) ParseClientRiskProfile(l)).ToArray()
        Assert.Equal({1, 2, 3, 4, 5, 6, 7}, profiles.Select(Function(p) p.ProfileNum))
        Assert.All(profiles, Sub(p) Assert.Equal(p, ParseClientRiskProfile(EncodeClientRiskProfile(p))))

        ' Each .efrt file has a return for every market of Markets.mkdb.
        Dim codes = lines("Markets.mkdb").Select(Function(l) ParseMarketData(l).MktCode).ToArray()
        For Each f In {"LT_RETS.efrt", "LT_RETS_ADJ.efrt", "QLYS_RETS.efrt", "QLYS_RETS_ADJ.efrt"}
            Dim rets = lines(f).Select(Function(l) ParseSavedReturns(l)).ToArray()
            Assert.Equal(codes, rets.Select(Function(r) r.Code))
            Assert.All(rets, Sub(r) Assert.Equal(r, ParseSavedReturns(EncodeReturns(r))))
        Next
    End Sub

    <Fact>
    Public Sub Lookups_ReadShippedMarketsRisksAndLists()
        ' The lookups below read the copies in the temp folder.
        TestData.UseTempDataFolder()
        Dim markets = GetMarketList()
        ' Every code that BuildListOfMarkets returns must match the MktCode of some record from
        ' GetMarketList.
        Assert.All(BuildListOfMarkets(), Sub(code) Assert.Contains(markets, Function(m) m.MktCode = code))
        Assert.Equal("Commodities - Industrial Metals", PublicFunctions.GetMktName("MtP03"))
        Assert.Equal("AzU04", GetMktCode("Equity USA - Industrials"))
        Assert.Equal("JPY", GetMktCrncy("Equity Asia - Japan"))
        Assert.Equal("Debt", GetMktClass("Bond EUR - Gov 1-3"))
        ' "Auto" market risk resolves through AutoMarketRisk.amrp, domestic and foreign.
        Assert.Equal("Very low", GetMarketRisk("MM01", "EUR").Risk)
        Assert.Equal("Medium", GetMarketRisk("MM02", "EUR").Risk)
        Assert.Equal("High", GetMarketRisk("AzU05", "EUR").Risk)
        ' GetPrefInstr for AzE04 under "Preferred" must return exactly these two ISINs, in this
        ' order.
        Assert.Equal({"LU0002345678", "LU0234567891"}, GetPrefInstr("AzE04", "Preferred").Select(Function(p) p.InstrIsin))
    End Sub

    <Fact>
    Public Sub FxRatesAndQuestionnaires_AreReadWhereTheyAreSaved()
        ' Customers and the FX file path moved to another folder (GLOBAL SETTINGS allows it).
        TestData.UseTempDataFolder()
        Dim sett = GetSavedUserSettings()
        ' The new folder is given to both CldbPath and FxdbPath, so both the FX rates and the
        ' questionnaires below must follow the saved settings.
        sett.CldbPath = Path.Combine(sett.DfltFolder, "clients")
        sett.FxdbPath = sett.CldbPath
        ' SaveUserSettings can open dialogs, so AnswerDialogs answers them to keep the test from
        ' blocking.
        TestData.AnswerDialogs(Sub() SaveUserSettings(sett))
        SaveFxRates({New FxRates With {.Fx1 = "EUR", .Fx2 = "USD", .FxRate = 1.25, .FxDate = Today}})
        Dim rates As FxRates() = Nothing
        TestData.AnswerDialogs(Sub() rates = GetSavedFxList(True)) ' a missing file is reported in a message box
        ' Both sides go through CStr, so the comparison holds in any culture.
        Assert.Equal({"USD", CStr(1.25), CStr(Today)}, {rates(0).Fx2, CStr(rates(0).FxRate), CStr(rates(0).FxDate)})

        Dim q As New QuestionnaireResults With {.UniqueID = "Q-1", .FinalRiskProfile = 3}
        q.UserAnswers.ClientCode = 5
        q.UserAnswers.DateStamp = Today
        q.UserAnswers.SetOfAnswers = {New ClientAnswerSingle With {.QuestionId = "1", .GivenAnswer = 2}}
        TestData.AnswerDialogs(Sub() SaveQuestionnaire(q))
        ' The saved questionnaire must be found both by its client code 5 and by its ID.
        Assert.Equal({"Q-1"}, LoadClientSavedQuestionnairesIds(5))
        Assert.Equal(3, GetSavedQuestionnaireByID("Q-1").FinalRiskProfile)
    End Sub

    <Fact>
    Public Sub FxRates_AreSaved_WhenTheFxDatabaseDoesNotExistYet()
        Dim dir = TestData.UseTempDataFolder()
        ' With the FX database removed, SaveFxRates has to create the file rather than add to it.
        File.Delete(Path.Combine(dir, "FXdatabase.fxdb"))
        SaveFxRates({New FxRates With {.Fx1 = "EUR", .Fx2 = "GBP", .FxRate = 0.85, .FxDate = Today}})
        Dim rates As FxRates() = Nothing
        TestData.AnswerDialogs(Sub() rates = GetSavedFxList(True))
        Assert.Equal("GBP", rates(0).Fx2)
    End Sub

End Class

' frmMain's start-up checks against the web stand-in: forecasts older than the vendor's ask for an update.
<Collection("WebStandIn")>
Public Class StartupChecksTests

    ''' <summary>
    ''' Runs both update checks and returns the text in column 1 of every alert row, in grid order,
    ''' including the connection row added earlier.
    ''' </summary>
    Private Shared Function Alerts(main As frmMain) As String()
        main.CheckRetVolUpdate()
        main.CheckRhoUpdate()
        Return main.GridAlerts.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
    End Function

    <Fact>
    Public Sub StartupChecks_AlertStaleThenUpToDateForecasts()
        Dim dir = TestData.UseTempDataFolder()
        Using main As New frmMain
            ' The Parameters.efrv and Correlations.rfct left by setup make both checks ask for an
            ' update.
            Assert.Equal({"Detected available Internet connection", "Yuo need to update expected returns and volatilities",
                          "Yuo need to update expected correlation coefficients"}, Alerts(main))
        End Using
        ' A single record dated today in each file is enough for both checks to report their
        ' forecasts as up to date.
        File.WriteAllLines(Path.Combine(dir, "Parameters.efrv"), {EncodeRetsAndVols(New SavedRetsAndVols With {.Code = "MM01", .LastUpdate = Today})})
        File.WriteAllLines(Path.Combine(dir, "Correlations.rfct"), {EncodeCorrelation(New SavedCorrelations With {.Mkt1 = "MM01", .Mkt2 = "MM01", .LastUpdate = Today, .Rho = 1})})
        Using main As New frmMain
            Assert.Equal({"Detected available Internet connection", "Expected returns and volatilities are up to date",
                          "Expected correlation coefficients are up to date"}, Alerts(main))
        End Using
    End Sub

End Class
