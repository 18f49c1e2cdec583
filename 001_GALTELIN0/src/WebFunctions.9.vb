' Builds, for one fund, a weighted list of benchmark markets whose weights are forced to sum to 1.
' GetFundBenchmark picks a category benchmark by MORN_CATEGORY, or by AVG_MKT_CAP for the US
' flex-cap category. It expands the fund's geographic weights into equity markets through
' FromAreaToBenchmark. It then splits the total into an equity share and a bond share taken from
' the fund's class allocation. Equity entries are either the scaled geographic ones or the equity
' entries of the category benchmark, chosen by isEquityToBeReallocated; bond and liquidity entries
' come from the category benchmark, classified with PublicFunctions.GetMktClass. The equity, bond
' and category-copy lists are joined in that order, and the largest entry absorbs the gap to 1.
Partial Module WebFunctions

    ''' <summary>
    ''' The result lists the equity entries first, then the bond and liquidity entries, then, for a
    ''' fixed set of sector, real-estate and commodity categories, the category benchmark again with
    ''' its own weights. Entries with an empty MktName are dropped during the final merge. Entries
    ''' with the same MktCode are never merged, so a market reached through two areas appears twice.
    ''' </summary>
    Function GetFundBenchmark(ByVal FondoDaReplicare As Fund) As ListOfBenchmarks()
        ' Running sum of the kept geographic weights, before any scaling by the equity share; it
        ' starts at zero and is filled only once, after all area blocks.
        Dim Total As Double

        ' Category benchmark: the only source for the bond and liquidity part, and the source of
        ' the equity part when isEquityToBeReallocated returns False.
        Dim tmpBMArray() As ListOfBenchmarks
        ' Holds a copy of the category benchmark for the categories listed in the Select below;
        ' otherwise it keeps a single empty element that the merge loop skips.
        Dim tmpArray() As ListOfBenchmarks
        Dim TempArray1() As ListOfBenchmarks
        Dim TempArray2() As ListOfBenchmarks
        Dim TempArray3() As ListOfBenchmarks
        ' Index of the largest scaled equity weight; it keeps its initial 0 when no weight is
        ' above zero.
        Dim tmpPos As Integer

        ' The flex-cap category gets a single-entry benchmark with weight 1, chosen by
        ' AVG_MKT_CAP. A value outside the five tested ones leaves the element with its default
        ' fields, so later stages see it as an unnamed entry.
        If FondoDaReplicare.MORN_CATEGORY = "Azionari USA Flex-Cap" Then

            ' One slot is enough because the three cap tests below are mutually exclusive; each
            ' sets code, name and weight on the same element.
            ReDim tmpBMArray(0)

            'Prima di tutto carica il benchmark obiettivo
            If FondoDaReplicare.AVG_MKT_CAP = "Small cap" Or FondoDaReplicare.AVG_MKT_CAP = "Micro cap" Then
                ' Small cap and Micro cap share AzU07, and Large cap and Giant cap share AzU05, so
                ' two cap values collapse onto each benchmark.
                tmpBMArray(0).MktCode = "AzU07"
                tmpBMArray(0).MktName = "Equity USA - Small cap"
                tmpBMArray(0).MktWgh = 1
            End If
            If FondoDaReplicare.AVG_MKT_CAP = "Large cap" Or FondoDaReplicare.AVG_MKT_CAP = "Giant cap" Then
                tmpBMArray(0).MktCode = "AzU05"
                tmpBMArray(0).MktName = "Equity USA - Large cap"
                tmpBMArray(0).MktWgh = 1
            End If
            If FondoDaReplicare.AVG_MKT_CAP = "Medium cap" Then
                tmpBMArray(0).MktCode = "AzU06"
                tmpBMArray(0).MktName = "Equity USA - Mid cap"
                tmpBMArray(0).MktWgh = 1
            End If
        Else
            ' Every later use of tmpBMArray depends on the MktName of each returned entry, because
            ' GetMktClass on that name decides whether the entry counts as Equity, Debt or
            ' Liquidity.
            tmpBMArray = FromCategoryToBenchmark(FondoDaReplicare.MORN_CATEGORY)
        End If

        ' Sized to one empty element so that, for categories not named below, the merge at the end
        ' adds nothing from tmpArray.
        ReDim tmpArray(0)
        ' Only these categories get the category benchmark appended again at the end, with its
        ' original, unscaled weights, in addition to the equity and bond entries built below.
        Select Case FondoDaReplicare.MORN_CATEGORY
            Case "Azionari Settore Agricoltura"
                tmpArray = tmpBMArray.Clone
            Case "Azionari Settore Metalli Preziosi"
                tmpArray = tmpBMArray.Clone
            Case "Azionari Settore Risorse Naturali"
                tmpArray = tmpBMArray.Clone
            Case "Immobiliare indiretto - Europa"
                tmpArray = tmpBMArray.Clone
            Case "Immobiliare indiretto - Eurozona"
                tmpArray = tmpBMArray.Clone
            Case "Immobiliare indiretto - Altro"
                tmpArray = tmpBMArray.Clone
            Case "Immobiliare Indiretto - Asia"
                tmpArray = tmpBMArray.Clone
            Case "Immobiliare Diretto - Globale"
                tmpArray = tmpBMArray.Clone
            Case "Immobiliare Indiretto - Nord America"
                tmpArray = tmpBMArray.Clone
            Case "Materie Prime - Energia"
                tmpArray = tmpBMArray.Clone
            Case "Materie Prime - Generiche"
                tmpArray = tmpBMArray.Clone
            Case "Materie Prime - Metalli Preziosi"
                tmpArray = tmpBMArray.Clone
        End Select

        'Fase 1: vado a creare tutta l'area azionario estesa
        '*********************************AREE**************************************
        ReDim TempArray1(0)
        ' Each area block has the same shape: when the fund has a positive weight in the area,
        ' FromAreaToBenchmark returns that area's markets. Only entries of 0.05 or more are kept,
        ' rounded to 4 decimals. For example, returned weights 0.12, 0.03 and 0.06 keep 0.12 and
        ' 0.06.
        If FondoDaReplicare.GEO_ALLOCATION.AFRICA_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("Africa", FondoDaReplicare.GEO_ALLOCATION.AFRICA_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                ' TempArray1 starts with one empty slot. The first kept entry fills it in place,
                ' and every later one grows the array by one. Testing the last slot works because
                ' it is empty only until the first entry is written.
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ' ReDim Preserve extends the array by exactly one element and keeps the
                        ' entries already written, so entries stay in the order the area blocks
                        ' run.
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.ASIA_DM_WGH > 0 Then
            ' The area label is passed to FromAreaToBenchmark exactly as written; each block
            ' differs from the Africa one only in this label and in the weight field it reads.
            TempArray2 = FromAreaToBenchmark("Asia Sviluppata", FondoDaReplicare.GEO_ALLOCATION.ASIA_DM_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.ASIA_EM_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("Asia Emergente", FondoDaReplicare.GEO_ALLOCATION.ASIA_EM_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.AUSTRALASIA_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("Australasia", FondoDaReplicare.GEO_ALLOCATION.AUSTRALASIA_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.CANADA_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("Canada", FondoDaReplicare.GEO_ALLOCATION.CANADA_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.EUROZONA_WGH > 0 Then
            ' Eurozona, Europa Emergente and Europa ex-EUR are three separate blocks, so a market
            ' returned by more than one of them is added once per block.
            TempArray2 = FromAreaToBenchmark("Eurozona", FondoDaReplicare.GEO_ALLOCATION.EUROZONA_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.EU_EM_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("Europa Emergente", FondoDaReplicare.GEO_ALLOCATION.EU_EM_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.EU_ExEUR_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("Europa ex-EUR", FondoDaReplicare.GEO_ALLOCATION.EU_ExEUR_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.JAPAN_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("Giappone", FondoDaReplicare.GEO_ALLOCATION.JAPAN_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.LATAM_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("America Latina", FondoDaReplicare.GEO_ALLOCATION.LATAM_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.MIDDLE_EAST_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("Medio Oriente", FondoDaReplicare.GEO_ALLOCATION.MIDDLE_EAST_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.UK_WGH > 0 Then
            TempArray2 = FromAreaToBenchmark("UK", FondoDaReplicare.GEO_ALLOCATION.UK_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If

        If FondoDaReplicare.GEO_ALLOCATION.USA_WGH > 0 Then
            ' Last area block. After it, TempArray1 holds the kept entries of every area with
            ' positive weight, in the fixed order of these blocks, or only its initial empty slot
            ' when none was kept.
            TempArray2 = FromAreaToBenchmark("Stati Uniti", FondoDaReplicare.GEO_ALLOCATION.USA_WGH)
            For i As Integer = 0 To TempArray2.Length - 1
                If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                    If TempArray2(i).MktWgh >= 0.05 Then
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                Else
                    If TempArray2(i).MktWgh >= 0.05 Then
                        ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                        TempArray1(TempArray1.GetUpperBound(0)).MktName = TempArray2(i).MktName
                        TempArray1(TempArray1.GetUpperBound(0)).MktCode = TempArray2(i).MktCode
                        TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(TempArray2(i).MktWgh, 4)
                        TempArray1(TempArray1.GetUpperBound(0)).MornCat = TempArray2(i).MornCat
                    End If
                End If
            Next
        End If


        '*********************************AREE**************************************

        'bacchettata sugli eq cat che fanno parte dell'area core
        For i As Integer = 0 To TempArray1.Length - 1
            ' Total sums the rounded weights kept above, so entries dropped by the 0.05 filter
            ' reduce it.
            Total += TempArray1(i).MktWgh
        Next
        ' When the kept area weights add to less than 1, a world index entry tagged "peso residuo"
        ' is appended. If no area entry was kept, slot 0 is still empty, this entry lands at index
        ' 1, and the MktCode test on TempArray1(0) below is false.
        If Total < 1 Then
            ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
            TempArray1(TempArray1.GetUpperBound(0)).MktName = "Equity Global World Index"
            TempArray1(TempArray1.GetUpperBound(0)).MktCode = "AzW01"
            TempArray1(TempArray1.GetUpperBound(0)).MktWgh = 100 - Total
            TempArray1(TempArray1.GetUpperBound(0)).MornCat = "peso residuo"
        End If

        'fine bacchettata
        Dim EquityWeight As Double

        '**********************ATTRIBUZIONE GEO ENDS***************************************

        EquityWeight = FondoDaReplicare.CLASS_ALLOCATION.EquityWgh / (FondoDaReplicare.CLASS_ALLOCATION.BondWgh + FondoDaReplicare.CLASS_ALLOCATION.EquityWgh)
        ' Equity share of the equity-plus-bond allocation, rounded to 2 decimals with the default
        ' to-even rule. For example, EquityWgh 60 and BondWgh 20 give 0.75 and a bond share of
        ' 0.25, while 50 and 30 give 0.625, which rounds to 0.62 and leaves 0.38 for bonds.
        EquityWeight = Math.Round(EquityWeight, 2)
        ' peso del bond
        Dim BondWeight As Double = 1 - EquityWeight

        ' Scaling runs only when slot 0 holds a geographic entry. Otherwise TempArray1 is merged
        ' as it stands, unscaled, including a world index entry if one was appended.
        If TempArray1(0).MktCode <> "" Then

            'controlla se il fondo è equity e se lo è proporziona il net weight
            If isEquityToBeReallocated(FondoDaReplicare.MORN_CATEGORY) = True Then

                'Fase di adjust, quando occorre, che deve prendere quelli troppo sbilanciati
                Dim adjust As Decimal = 0  'quanto hai speso fino ad ora, inizialmente zero
                ' Tracks the largest scaled weight, which receives the rounding correction below.
                Dim MaxEquityPerc As Double = 0  'percentuale maggiore su cui ridistribuire la differenza

                ' Each weight is multiplied by the equity share and rounded to 4 decimals. The
                ' strict comparison means the first of equal largest weights is the one chosen.
                ' adjust accumulates the rounded results.
                For i As Integer = 0 To TempArray1.Length - 1
                    TempArray1(i).MktWgh = Math.Round(TempArray1(i).MktWgh * EquityWeight, 4)
                    If TempArray1(i).MktWgh > MaxEquityPerc Then
                        MaxEquityPerc = TempArray1(i).MktWgh
                        tmpPos = i
                    End If
                    adjust += TempArray1(i).MktWgh
                Next
                'controllo su sema qui di addizionare in tutto la differenza
                If adjust <> EquityWeight Then
                    ' The whole difference goes to the largest entry, so the equity entries add up
                    ' exactly to EquityWeight. For example, 0.7 and 0.35 (sum 1.05) at a share of
                    ' 0.8 become 0.56 and 0.28, which sum to 0.84. The largest then gets -0.04 and
                    ' becomes 0.52.
                    TempArray1(tmpPos).MktWgh = TempArray1(tmpPos).MktWgh + (EquityWeight - adjust)
                End If
            Else      'vuol dire che il fondo è un fondo flessibile o bilanciato o qualsiasi fondo che possa avere una componente di bond 
                ' Resets TempArray1 to one empty slot, discarding the geographic entries and any
                ' world index entry; the same fill-then-append pattern is used below.
                ReDim TempArray1(0)
                '***************************************
                'qui lavora anche sui fondi flessibili o bilanciati o quant'altro
                '***************************************
                'il fondo non è equity ma può essere in parte equity, nel caso lo sia va bilanciato il net weight
                'proporziona il peso di tutti i sottostanti equity rispetto agli altri
                Dim EquityWeightOnTotalEquity As Double = 0
                ' First pass: totals the Equity-class weights of the category benchmark, so each
                ' equity entry can be expressed as a fraction of that total.
                For i As Integer = 0 To tmpBMArray.Length - 1
                    'cicla tutti i sottostanti per fare una prima sommatoria che servirà a determinare la percentuale dei sottostanti equity rispetto all'equity totale del fondo
                    If PublicFunctions.GetMktClass(tmpBMArray(i).MktName) = "Equity" Then
                        EquityWeightOnTotalEquity += tmpBMArray(i).MktWgh
                    End If
                Next

                'infine può proporzionare l'equity
                Dim totrecheckequity As Decimal = 0
                ' Second pass: each Equity-class entry gets its share of the equity total times
                ' the equity share. For example, entries 0.3 and 0.1 (total 0.4) at a share of 0.6
                ' become 0.45 and 0.15. With no Equity-class entries, TempArray1 stays a single
                ' empty slot and adds nothing to the result.
                For i As Integer = 0 To tmpBMArray.Length - 1
                    If PublicFunctions.GetMktClass(tmpBMArray(i).MktName) = "Equity" Then
                        If TempArray1(TempArray1.GetUpperBound(0)).MktName = "" Then
                            TempArray1(TempArray1.GetUpperBound(0)).MktName = tmpBMArray(i).MktName
                            TempArray1(TempArray1.GetUpperBound(0)).MktCode = tmpBMArray(i).MktCode
                            TempArray1(TempArray1.GetUpperBound(0)).MornCat = tmpBMArray(i).MornCat
                            TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(i).MktWgh / EquityWeightOnTotalEquity * EquityWeight, 4)
                            totrecheckequity += TempArray1(TempArray1.GetUpperBound(0)).MktWgh
                        Else
                            ReDim Preserve TempArray1(TempArray1.GetUpperBound(0) + 1)
                            TempArray1(TempArray1.GetUpperBound(0)).MktName = tmpBMArray(i).MktName
                            TempArray1(TempArray1.GetUpperBound(0)).MktCode = tmpBMArray(i).MktCode
                            TempArray1(TempArray1.GetUpperBound(0)).MornCat = tmpBMArray(i).MornCat
                            TempArray1(TempArray1.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(i).MktWgh / EquityWeightOnTotalEquity * EquityWeight, 4)
                            totrecheckequity += TempArray1(TempArray1.GetUpperBound(0)).MktWgh
                        End If
                    End If
                Next
            End If
        End If



        'cicla tutti i sottostanti per fare una prima sommatoria che servirà a determinare la percentuale dei sottostanti bond rispetto al bond totale del fondo
        Dim ListOfBondBM(0) As ListOfBenchmarks
        ' Sum of the Debt and Liquidity weights in the category benchmark. It is the denominator
        ' for every bond entry below, so those entries add up to the bond share before rounding.
        Dim TotalBondWeightOnTotalBonds As Double = 0
        ' Only Debt and Liquidity entries count here; Equity entries of the category benchmark do
        ' not enter the bond total.
        For i As Integer = 0 To tmpBMArray.Length - 1
            If PublicFunctions.GetMktClass(tmpBMArray(i).MktName) = "Debt" Or PublicFunctions.GetMktClass(tmpBMArray(i).MktName) = "Liquidity" Then
                TotalBondWeightOnTotalBonds += tmpBMArray(i).MktWgh
            End If
        Next
        'adesso riaggiusto i pesi sui bond cioè nella cat di appartenenza
        For i As Integer = 0 To tmpBMArray.Length - 1
            ' ciclo tutti gli elementi del benchmark originario
            Select Case tmpBMArray(i).MktCode
                ' OEU02 is taken without a class check. Its weight is its fraction of the bond
                ' total times the bond share. For example, 0.2 out of a bond total of 0.4, with a
                ' bond share of 0.25, gives 0.125.
                Case "OEU02"
                    If ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = "" Then
                        ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = tmpBMArray(i).MktCode
                        ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktName = tmpBMArray(i).MktName
                        ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(i).MktWgh / TotalBondWeightOnTotalBonds * BondWeight, 4)
                        ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MornCat = tmpBMArray(i).MornCat
                    ElseIf ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = "OEU02" Then
                        ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(i).MktWgh / TotalBondWeightOnTotalBonds * BondWeight, 4)
                    Else
                        ReDim Preserve ListOfBondBM(ListOfBondBM.GetUpperBound(0) + 1)
                        ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = tmpBMArray(i).MktCode
                        ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktName = tmpBMArray(i).MktName
                        ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(i).MktWgh / TotalBondWeightOnTotalBonds * BondWeight, 4)
                        ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MornCat = tmpBMArray(i).MornCat
                    End If

                ' OEU01 is replaced by the market GetRelevantEuCorpBenchmark picks from AVG_RTG
                ' and AVG_DUR. The stored code and name come from that market, the weight comes
                ' from the OEU01 entry, and MornCat is left at its default. When the returned name
                ' is empty, nothing is added for this entry.
                Case "OEU01" 'se il mercato è nella categoria corporate, bisogna prendere solo quello relevant
                    Dim returnedasset As WebFunctions.ListOfBenchmarks = GetRelevantEuCorpBenchmark(FondoDaReplicare.AVG_RTG, FondoDaReplicare.AVG_DUR)
                    If returnedasset.MktName <> "" Then
                        If ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = "" Then
                            ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = returnedasset.MktCode
                            ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktName = returnedasset.MktName
                            ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(i).MktWgh / TotalBondWeightOnTotalBonds * BondWeight, 4)
                        ElseIf ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = "OEU01" Then
                            ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(i).MktWgh / TotalBondWeightOnTotalBonds * BondWeight, 4)
                        Else
                            ReDim Preserve ListOfBondBM(ListOfBondBM.GetUpperBound(0) + 1)
                            ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = returnedasset.MktCode
                            ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktName = returnedasset.MktName
                            ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(i).MktWgh / TotalBondWeightOnTotalBonds * BondWeight, 4)
                        End If
                    End If


                ' Every other code is handled with the same fill-then-append pattern, but only
                ' when GetMktClass puts its name in Debt or Liquidity. Equity entries fall through
                ' here without effect, since they were handled in the equity part above.
                Case Else ' TUTTE LE ALTRE CATEGORIE

                    ' Any other code is added to ListOfBondBM under its own code when it is a
                    ' Debt or Liquidity entry of the category benchmark.
                    Dim TotalBondWeight As Decimal = 0
                    ' j is the current benchmark index; the block reads the same element the
                    ' Select Case examined.
                    Dim j As Integer = i

                        If PublicFunctions.GetMktClass(tmpBMArray(j).MktName) = "Debt" Or PublicFunctions.GetMktClass(tmpBMArray(j).MktName) = "Liquidity" Then
                            If ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktName = "" Then
                                ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktName = tmpBMArray(j).MktName
                                ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = tmpBMArray(j).MktCode
                                ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MornCat = tmpBMArray(j).MornCat
                                ' Same proportional rule as OEU02: the entry's fraction of the
                                ' Debt and Liquidity total times the bond share, rounded to 4
                                ' decimals.
                                ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(j).MktWgh / TotalBondWeightOnTotalBonds * BondWeight, 4)
                                TotalBondWeight += ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh
                            Else
                                ReDim Preserve ListOfBondBM(ListOfBondBM.GetUpperBound(0) + 1)
                                ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktName = tmpBMArray(j).MktName
                                ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktCode = tmpBMArray(j).MktCode
                                ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MornCat = tmpBMArray(j).MornCat
                                ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh = Math.Round(tmpBMArray(j).MktWgh / TotalBondWeightOnTotalBonds * BondWeight, 4)
                                TotalBondWeight += ListOfBondBM(ListOfBondBM.GetUpperBound(0)).MktWgh
                            End If


                        End If

            End Select

        Next

        'adesso unisco gli array di equity, di bond e quello della categoria
        ReDim TempArray3(0)

        ' TempArray3 starts with one empty slot. The equity entries go in first, and unnamed
        ' entries, such as an unfilled slot 0, are skipped so they never reach the result.
        For i As Integer = 0 To TempArray1.Length - 1
            If TempArray3(TempArray3.GetUpperBound(0)).MktName = "" And TempArray1(i).MktName <> "" Then
                TempArray3(TempArray3.GetUpperBound(0)).MktName = TempArray1(i).MktName
                TempArray3(TempArray3.GetUpperBound(0)).MktCode = TempArray1(i).MktCode
                TempArray3(TempArray3.GetUpperBound(0)).MktWgh = TempArray1(i).MktWgh
                TempArray3(TempArray3.GetUpperBound(0)).MornCat = TempArray1(i).MornCat
            ElseIf TempArray1(i).MktName <> "" Then
                ReDim Preserve TempArray3(TempArray3.GetUpperBound(0) + 1)
                TempArray3(TempArray3.GetUpperBound(0)).MktName = TempArray1(i).MktName
                TempArray3(TempArray3.GetUpperBound(0)).MktCode = TempArray1(i).MktCode
                TempArray3(TempArray3.GetUpperBound(0)).MktWgh = TempArray1(i).MktWgh
                TempArray3(TempArray3.GetUpperBound(0)).MornCat = TempArray1(i).MornCat
            End If
        Next
        ' Bond and liquidity entries follow the equity ones, under the same skip-unnamed rule; an
        ' unfilled ListOfBondBM slot adds nothing.
        For i As Integer = 0 To ListOfBondBM.Length - 1
            If TempArray3(TempArray3.GetUpperBound(0)).MktName = "" And ListOfBondBM(i).MktName <> "" Then
                TempArray3(TempArray3.GetUpperBound(0)).MktName = ListOfBondBM(i).MktName
                TempArray3(TempArray3.GetUpperBound(0)).MktCode = ListOfBondBM(i).MktCode
                TempArray3(TempArray3.GetUpperBound(0)).MktWgh = ListOfBondBM(i).MktWgh
                TempArray3(TempArray3.GetUpperBound(0)).MornCat = ListOfBondBM(i).MornCat
            ElseIf ListOfBondBM(i).MktName <> "" Then
                ReDim Preserve TempArray3(TempArray3.GetUpperBound(0) + 1)
                TempArray3(TempArray3.GetUpperBound(0)).MktName = ListOfBondBM(i).MktName
                TempArray3(TempArray3.GetUpperBound(0)).MktCode = ListOfBondBM(i).MktCode
                TempArray3(TempArray3.GetUpperBound(0)).MktWgh = ListOfBondBM(i).MktWgh
                TempArray3(TempArray3.GetUpperBound(0)).MornCat = ListOfBondBM(i).MornCat
            End If
        Next
        ' Category-copy entries come last. For categories outside the earlier Select list,
        ' tmpArray is a single empty element and this loop adds nothing.
        For i As Integer = 0 To tmpArray.Length - 1
            If TempArray3(TempArray3.GetUpperBound(0)).MktName = "" And tmpArray(i).MktName <> "" Then
                TempArray3(TempArray3.GetUpperBound(0)).MktName = tmpArray(i).MktName
                TempArray3(TempArray3.GetUpperBound(0)).MktCode = tmpArray(i).MktCode
                TempArray3(TempArray3.GetUpperBound(0)).MktWgh = tmpArray(i).MktWgh
                TempArray3(TempArray3.GetUpperBound(0)).MornCat = tmpArray(i).MornCat
            ElseIf tmpArray(i).MktName <> "" Then
                ReDim Preserve TempArray3(TempArray3.GetUpperBound(0) + 1)
                TempArray3(TempArray3.GetUpperBound(0)).MktName = tmpArray(i).MktName
                TempArray3(TempArray3.GetUpperBound(0)).MktCode = tmpArray(i).MktCode
                TempArray3(TempArray3.GetUpperBound(0)).MktWgh = tmpArray(i).MktWgh
                TempArray3(TempArray3.GetUpperBound(0)).MornCat = tmpArray(i).MornCat
            End If
        Next
        ' Index of the largest final weight; it stays 0 when no weight is above zero.
        Dim count As Integer = 0  'punta al più grande valore, perchè a quello si aggiungerà il peso restante

        Dim maxperc As Double = 0
        Dim summarize As Double = 0
        ' A single pass gives both the total of all merged weights and the position of the largest
        ' one; on ties the first largest wins because the comparison is strict.
        For i As Integer = 0 To TempArray3.Length - 1
            summarize = summarize + TempArray3(i).MktWgh
            If maxperc < TempArray3(i).MktWgh Then
                maxperc = TempArray3(i).MktWgh
                count = i
            End If
        Next
        ' The largest entry absorbs whatever separates the total from 1, which fixes the
        ' accumulated rounding. For example, a sum of 0.9985 with a largest weight of 0.45 turns
        ' it into 0.4515. If nothing was merged, the empty slot 0 receives weight 1.
        TempArray3(count).MktWgh += 1 - summarize
        ' The caller receives TempArray3 with at least one element, since it was sized to one
        ' before the merges.
        Return TempArray3

    End Function

End Module
