' Builds lists of market codes by threading a string array through AddMktCodes, one call per code,
' and returning whatever the last call produced. Every function has the same shape: country, Eu
' sector and Us sector functions pass a leading code and then codes that recur across many
' functions, while Glb, MsciWorld and Theme functions pass exactly one code. Several functions can
' be chained by feeding each one's return value into the next, so one array can collect codes from
' several selections.
Partial Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ExistingList is passed ByVal, so reassigning it here never changes the caller's array
    ''' variable; the caller has to use the returned array, and discarding the result loses every
    ''' code this function passed to AddMktCodes.
    ''' </summary>
    Private Function AddNorway(ByVal ExistingList() As String) As String()
        ' Each call receives the array returned by the previous call, so later codes are added to
        ' the output of earlier ones. AddMktCodes sees the codes in the order written: AzE30, then
        ' AzE04, then AzE05.
        ExistingList = AddMktCodes("AzE30", ExistingList)
        ' AzE04 and AzE05 follow the leading code in every AzE-based function here. Chaining two
        ' of these functions, such as AddNorway then AddSpain, passes AzE04 and AzE05 to
        ' AddMktCodes twice each.
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddRussia and AddTurkey differ only in their leading code (APE08 versus APE11). Both end
    ''' with the same three codes, APE04, APE07 and APE03, in that order.
    ''' </summary>
    Private Function AddRussia(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE08", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        ExistingList = AddMktCodes("APE07", ExistingList)
        ExistingList = AddMktCodes("APE03", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddSingapore is the only function that passes AzA04. Its two codes are both AzA-prefixed,
    ''' with AzA05 passed first.
    ''' </summary>
    Private Function AddSingapore(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzA05", ExistingList)
        ExistingList = AddMktCodes("AzA04", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddSouthAfrica shares only APE04 with the other APE-led functions. It does not pass APE07 or
    ''' APE03, unlike AddRussia and AddTurkey.
    ''' </summary>
    Private Function AddSouthAfrica(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE12", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        Return ExistingList
    End Function
    Private Function AddSpain(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE32", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddSweden(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE33", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddSwizerland is called by this exact spelling, so any caller or lookup that builds the name
    ''' must match it as written.
    ''' </summary>
    Private Function AddSwizerland(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE07", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddTaiwan mixes prefixes: APE10 and APE04 come first, then AzA05, which AddSingapore also
    ''' passes.
    ''' </summary>
    Private Function AddTaiwan(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE10", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        ExistingList = AddMktCodes("AzA05", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddThailand has the same shape as AddTaiwan, with APE09 as its leading code followed by
    ''' APE04 and AzA05.
    ''' </summary>
    Private Function AddThailand(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE09", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        ExistingList = AddMktCodes("AzA05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddTurkey(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE11", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        ExistingList = AddMktCodes("APE07", ExistingList)
        ExistingList = AddMktCodes("APE03", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddUK follows the shape of the other AzE country functions, using AzE08 as its leading code.
    ''' For example, AddUK followed by AddEuBanks calls AddMktCodes six times: AzE08, AzE04, AzE05,
    ''' AzE10, AzE04, AzE05.
    ''' </summary>
    Private Function AddUK(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE08", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' The Eu sector functions reuse the European country pattern: one leading AzE code (AzE09
    ''' through AzE26), then AzE04 and AzE05. Because the tail is shared, mixing countries and
    ''' sectors repeats those two codes once per function called.
    ''' </summary>
    Private Function AddEuAutomotive(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE09", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuBanks(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE10", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuResources(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE11", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuChemicals(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE12", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuConstruct(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE13", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuFinancial(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE14", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuFoodBev(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE15", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuHealthcare(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE16", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddEuHousehold's leading code, AzE21, breaks the order in which the functions appear.
    ''' AddEuIndustrial uses AzE17 and AddEuOilGas uses AzE20, so the code for a sector has to be
    ''' read from its body rather than inferred from its position.
    ''' </summary>
    Private Function AddEuHousehold(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE21", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuIndustrial(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE17", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuInsurance(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE18", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuMedia(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE19", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddEuOilGas uses AzE20 and AddEuRetail uses AzE22, with AzE21 belonging to AddEuHousehold
    ''' above. The leading codes therefore run from AzE09 to AzE26 with no gaps, but not in the
    ''' order of the functions.
    ''' </summary>
    Private Function AddEuOilGas(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE20", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuRetail(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE22", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuTechnology(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE23", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuTelecom(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE24", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuTravel(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE25", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddEuUtilities(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE26", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' Each Us sector function passes its own leading AzU code and then AzU05, AzU06 and AzU07.
    ''' Those three codes never appear as a leading code, so calling any two Us functions passes
    ''' each of them twice.
    ''' </summary>
    Private Function AddUsConsumer(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzU01", ExistingList)
        ExistingList = AddMktCodes("AzU05", ExistingList)
        ExistingList = AddMktCodes("AzU06", ExistingList)
        ExistingList = AddMktCodes("AzU07", ExistingList)
        Return ExistingList
    End Function
    Private Function AddUsFinancial(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzU02", ExistingList)
        ExistingList = AddMktCodes("AzU05", ExistingList)
        ExistingList = AddMktCodes("AzU06", ExistingList)
        ExistingList = AddMktCodes("AzU07", ExistingList)
        Return ExistingList
    End Function
    Private Function AddUsHealthcare(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzU03", ExistingList)
        ExistingList = AddMktCodes("AzU05", ExistingList)
        ExistingList = AddMktCodes("AzU06", ExistingList)
        ExistingList = AddMktCodes("AzU07", ExistingList)
        Return ExistingList
    End Function
    Private Function AddUsIndustrial(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzU04", ExistingList)
        ExistingList = AddMktCodes("AzU05", ExistingList)
        ExistingList = AddMktCodes("AzU06", ExistingList)
        ExistingList = AddMktCodes("AzU07", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddUsTechnology leads with AzU08, not AzU05. AzU05 through AzU07 belong to the shared tail,
    ''' which is why the leading codes skip from AzU04 to AzU08.
    ''' </summary>
    Private Function AddUsTechnology(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzU08", ExistingList)
        ExistingList = AddMktCodes("AzU05", ExistingList)
        ExistingList = AddMktCodes("AzU06", ExistingList)
        ExistingList = AddMktCodes("AzU07", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddUsUtilities leads with AzU09, the highest AzU code here, and then passes the same
    ''' three-code tail as the other Us functions.
    ''' </summary>
    Private Function AddUsUtilities(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzU09", ExistingList)
        ExistingList = AddMktCodes("AzU05", ExistingList)
        ExistingList = AddMktCodes("AzU06", ExistingList)
        ExistingList = AddMktCodes("AzU07", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' Glb functions pass a single AzW code and no shared tail. Adding one global sector therefore
    ''' calls AddMktCodes exactly once, unlike the three or four calls made by a country or regional
    ''' sector function.
    ''' </summary>
    Private Function AddGlbConsDiscr(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW02", ExistingList)
        Return ExistingList
    End Function
    Private Function AddGlbConsStpls(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW03", ExistingList)
        Return ExistingList
    End Function
    Private Function AddGlbEnergy(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW04", ExistingList)
        Return ExistingList
    End Function
    Private Function AddGlbFin(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW05", ExistingList)
        Return ExistingList
    End Function
    Private Function AddGlbHealth(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW06", ExistingList)
        Return ExistingList
    End Function
    Private Function AddGlbIndGoods(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW07", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddGlbInfrastr uses AzW08. The Glb sector functions cover AzW02 through AzW11 in the order
    ''' the functions appear.
    ''' </summary>
    Private Function AddGlbInfrastr(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW08", ExistingList)
        Return ExistingList
    End Function
    Private Function AddGlbTech(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW09", ExistingList)
        Return ExistingList
    End Function
    Private Function AddGlbTelco(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW10", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddGlbUtil passes AzW11, the last AzW code used here.
    ''' </summary>
    Private Function AddGlbUtil(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW11", ExistingList)
        Return ExistingList
    End Function
    ''' <summary>
    ''' AddMsciWorld owns AzW01, the one AzW code none of the Glb sector functions pass. Combining
    ''' it with Glb functions therefore passes no code twice.
    ''' </summary>
    Private Function AddMsciWorld(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzW01", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' Theme functions each pass one AzT code, AzT01 through AzT07, in the order the functions
    ''' appear. As with the Glb functions, they pass no shared codes, so any combination of themes
    ''' reaches AddMktCodes with distinct codes.
    ''' </summary>
    Private Function AddThemeSilver(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzT01", ExistingList)
        Return ExistingList
    End Function

    Private Function AddThemeRobo(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzT02", ExistingList)
        Return ExistingList
    End Function

    Private Function AddThemeCleanTech(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzT03", ExistingList)
        Return ExistingList
    End Function

    Private Function AddThemeSecurity(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzT04", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' AddThemeHealthInno passes AzT05. Like the other themes, it shares no code with any other
    ''' function.
    ''' </summary>
    Private Function AddThemeHealthInno(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzT05", ExistingList)
        Return ExistingList
    End Function

    Private Function AddThemeMobility(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzT06", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' AddThemeWater passes AzT07, the last of the theme codes, with the same single-call,
    ''' return-the-result shape as the other themes.
    ''' </summary>
    Private Function AddThemeWater(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzT07", ExistingList)
        Return ExistingList
    End Function

End Class
