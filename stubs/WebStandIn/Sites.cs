// Stands in for the sites the program reads: the vendor data server (www.marketdata.example,
// marketdata.example, www.funddata.example), the fund pages (www.morningstar.it, www.sicavonline.fr),
// Borsa Italiana, Boerse Berlin, EuroTLX, investing.com, Alpha Vantage, Yahoo Finance (a share's currency) and
// google.com (online check).
// Every answer is computed from the data files, in the layout the program's parsers read
// (shared/reference/web-formats.md); an unknown code or ISIN gets the page the parser reads as "not found".
using System.Globalization;
using System.Net;

class Sites
{
    readonly Data d;
    public Sites(Data data) { d = data; }

    const string Html = "text/html";
    static (int, string, string) Ok(string body, string type = Html) => (200, type, body);
    static (int, string, string) NotFound(string what) => (404, Html, $"<html><body><p>{what} not found</p></body></html>");

    public (int, string, string) Answer(string host, string pathQuery)
    {
        int qi = pathQuery.IndexOf('?');
        string path = (qi < 0 ? pathQuery : pathQuery[..qi]).ToLowerInvariant();
        var q = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        if (qi >= 0)
            foreach (var p in pathQuery[(qi + 1)..].Split('&'))
            {
                int e = p.IndexOf('=');
                if (e > 0) q[p[..e]] = Uri.UnescapeDataString(p[(e + 1)..]);
            }
        string Q(string k) => q.GetValueOrDefault(k) ?? "";

        switch (host)
        {
            case "marketdata.example":
            case "www.marketdata.example":
                return Vendor(path, Q);
            case "www.funddata.example":
                if (path == "/ef3_data/sicavonlineurl.aspx") return SicavOnlineUrl(Q("ISIN"));
                break;
            case "www.google.com":
                // Any path on this host gets the same short page with status 200, whereas the real
                // site serves different content for different paths.
                return Ok("<!DOCTYPE html><html><head><title>Google</title></head><body>online</body></html>");
            case "www.investing.com":
                if (path.StartsWith("/currencies/")) return Investing(path["/currencies/".Length..]);
                break;
            case "www.alphavantage.co":
                if (path == "/query") return AlphaVantage(Q);
                break;
            case "finance.yahoo.com":
                if (path.StartsWith("/quote/") && path.EndsWith("/history")) return YahooHistory(pathQuery.Split('/')[2]);
                break;
            case "www.morningstar.it":
                if (path == "/it/funds/snapshot/snapshot.aspx") return FundPage(Q("id"));
                break;
            case "www.sicavonline.fr":
                if (path == "/index.cfm" && Q("action") == "fiche")
                    return Q("onglet") == "3" ? FundAnalysisBreakdown(Q("code")) : FundAnalysis(Q("code"));
                break;
            case "www.borsaitaliana.it":
                if (path.StartsWith("/borsa/obbligazioni/mot/euro-obbligazioni/scheda/")) return MotBond(IsinOf(path));
                if (path.StartsWith("/borsa/etf/scheda/")) return EtpPage(IsinOf(path));
                if (path.StartsWith("/borsa/azioni/scheda/")) return StockPage(IsinOf(path));
                break;
            case "www.boerse-berlin.com":
                if (path == "/index.php/bonds") return BerlinBond(Q("isin"));
                break;
            case "www.eurotlx.com":
                if (path.StartsWith("/it/strumenti/dettaglio/")) return EtlxBond(pathQuery[(pathQuery.LastIndexOf('/') + 1)..]);
                break;
            case "www.fundsdownload.example":
                if (path == "/ef3_data/download.html")
                    return Ok("<!DOCTYPE html><html><body><h1>Data package</h1><p>The data files ship with the program in 001_GALTELIN0/data: choose that folder.</p></body></html>");
                break;
            case "www.etpportal.example":
                if (path == "/submitetp.aspx")
                    return Ok("<!DOCTYPE html><html><body><h1>Submit an ETP</h1><form method=\"get\"><input name=\"isin\"><input type=\"submit\"></form></body></html>");
                break;
            case "www.vendor.example":
                if (path == "/videoguides.aspx") return Ok("<!DOCTYPE html><html><body><h1>Video guides</h1></body></html>");
                break;
        }
        return NotFound(host + pathQuery);
    }

    static string IsinOf(string path) => Path.GetFileNameWithoutExtension(path).ToUpperInvariant();

    // Numbers: the vendor server and the Italian/French pages write a decimal comma.
    static string Comma(string invariant) => invariant.Replace('.', ',');
    static string Comma(double v, string fmt = "0.00") => v.ToString(fmt, CultureInfo.InvariantCulture).Replace('.', ',');
    static string Dmy(DateTime t) => t.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture);

    // Vendor pages: one table, header row of <th>, data rows joined "</tr><tr>", cells bare <td>.
    static string VendorTable(string[] head, IEnumerable<string[]> rows, string lastRowPad = "")
    {
        var list = rows.ToList();
        var s = "<table class=\"data\"><tr>" + string.Concat(head.Select(h => $"<th>{h}</th>")) + "</tr>";
        for (int i = 0; i < list.Count; i++)
            s += "<tr>" + (i == list.Count - 1 ? lastRowPad : "") + string.Concat(list[i].Select(c => $"<td>{c}</td>")) + "</tr>";
        return VendorPage(s + "</table>");
    }
    static string VendorPage(string body) => $"<html><head><title>EF3 data</title></head><body>{body}</body></html>";
    static (int, string, string) NoData(string query) => Ok(VendorPage($"<p>no data for {WebUtility.HtmlEncode(query)}</p>"));

    Row Market(string code) => d.Markets.FirstOrDefault(m => m["Code"] == code);
    IEnumerable<Row> Funds(string isin, string crncy) =>
        d.Funds.Where(f => f["ISIN"] == isin && (crncy == "" || crncy == "%" || f["Crncy"] == crncy));
    Row LastPrice(string isin, string crncy) => d.InstrPrices.LastOrDefault(p => p["ISIN"] == isin && p["Crncy"] == crncy);
    string InstrName(string isin) =>
        d.Funds.Concat(d.Etps).Where(r => r["ISIN"] == isin).Select(r => r["Name"]).FirstOrDefault() ?? "";
    static string FundPageUrl(string isin) => "https://www.morningstar.it/it/funds/snapshot/snapshot.aspx?id=" + isin;
    static string FundAnalysisUrl(string isin) => "https://www.sicavonline.fr/index.cfm?action=fiche&amp;code=" + isin;
    static string EtpPageUrl(string isin) => $"https://www.borsaitaliana.it/borsa/etf/scheda/{isin}.html";
    static string StockPageUrl(string isin) => $"https://www.borsaitaliana.it/borsa/azioni/scheda/{isin}.html";

    (int, string, string) Vendor(string path, Func<string, string> Q)
    {
        switch (path)
        {
            case "/ef3_data/expretvol.aspx":
            {
                var m = Market(Q("code"));
                if (m == null) return NoData("code=" + Q("code"));
                return Ok(VendorTable(new[] { "StartDate", "Code", "ExpRet9m", "ExpVol1w", "EngName" },
                    new[] { new[] { m["ForecastDate"], m["Code"], Comma(m["ExpRet9m"]), Comma(m["ExpVol1w"]), m["Name"] } }));
            }
            case "/ef3_data/autocorr.aspx":
            {
                var m = Market(Q("code"));
                if (m == null) return NoData("code=" + Q("code"));
                return Ok(VendorTable(new[] { "StartDate", "Code", "AutoCorr" },
                    new[] { new[] { m.Date("ForecastDate").ToString("dd/MM/yy", CultureInfo.InvariantCulture), m["Code"], Comma(m["AutoCorr"]) } }));
            }
            case "/ef3_data/singlerhopair.aspx":
            {
                string a = Q("mkt1"), b = Q("mkt2");
                string[] row = null;
                if (a == b && Market(a) != null)
                    row = new[] { Dmy(d.Correlations.Max(r => r.Date("Date"))), a, b, "1" };
                var c = d.Correlations.FirstOrDefault(r => (r["Mkt1"] == a && r["Mkt2"] == b) || (r["Mkt1"] == b && r["Mkt2"] == a));
                if (c != null) row = new[] { c["Date"], a, b, Comma(c["Rho"]) };
                if (row == null) return NoData($"mkt1={a}&mkt2={b}");
                return Ok(VendorTable(new[] { "Date", "Mkt1", "Mkt2", "Rho" }, new[] { row }));
            }
            case "/ef3_data/allrhos.aspx":
                // The reader stops once "</table>" is within 100 characters, so the last row is padded.
                return Ok(VendorTable(new[] { "Date", "Mkt1", "Mkt2", "Rho" },
                    d.Correlations.Select(r => new[] { r["Date"], r["Mkt1"], r["Mkt2"], Comma(r["Rho"]) }), new string(' ', 100)));
            case "/ef3_data/singlemktprices.aspx":
            {
                var m = Market(Q("code"));
                if (m == null) return NoData("code=" + Q("code"));
                return Ok(VendorTable(new[] { "MktCode", "PriceDt", "PriceVal", "MktName", "MktCrncy" },
                    d.MktPrices.Where(p => p["Code"] == m["Code"]).Select(p => new[] { m["Code"], p["Date"], Comma(p["Price"]), m["Name"], m["Crncy"] })));
            }
            case "/ef3_data/eurfxrates.aspx":
            {
                string ccy = Q("FX2");
                var rows = ccy == "EUR"
                    ? d.FxRates.Where(r => r["Fx2"] == "USD").Select(r => new[] { "EUR", "EUR", r["Date"], "1,0000" })
                    : d.FxRates.Where(r => r["Fx2"] == ccy).Select(r => new[] { r["Fx1"], r["Fx2"], r["Date"], Comma(r["Rate"]) });
                if (!rows.Any()) return NoData("FX2=" + ccy);
                return Ok(VendorTable(new[] { "Fx1", "Fx2", "FxDate", "FxRate" }, rows));
            }
            case "/ef3_data/instr_prices.aspx":
            {
                string isin = Q("isin"), ccy = Q("crncy");
                var rows = d.InstrPrices.Where(p => p["ISIN"] == isin && (ccy == "" || p["Crncy"] == ccy))
                    .Select(p => new[] { isin, p["Crncy"], p["Date"], Comma(p["Price"]), InstrName(isin) }).ToList();
                if (rows.Count == 0) return NoData($"isin={isin}&crncy={ccy}");
                return Ok(VendorTable(new[] { "Code", "Crncy", "Date", "Price", "Name" }, rows));
            }
            case "/ef3_data/fundurl.aspx":
            {
                var f = Funds(Q("ISIN"), Q("CRNCY")).FirstOrDefault();
                if (f == null) return NoData($"ISIN={Q("ISIN")}&CRNCY={Q("CRNCY")}");
                return Ok(VendorTable(new[] { "ISIN", "Crncy", "FundHouse", "Name", "URL" },
                    new[] { new[] { f["ISIN"], f["Crncy"], f["FundHouse"], f["Name"], FundPageUrl(f["ISIN"]) } }));
            }
            case "/ef3_data/ricercafondo.aspx":
            {
                string part = Q("PartOfName");
                var rows = d.Funds.Where(f => part != "" && f["Name"].Contains(part, StringComparison.OrdinalIgnoreCase))
                    .Select(f => new[] { f["ISIN"], f["Crncy"], f["FundHouse"], f["Name"], f["Quantalys"] }).ToList();
                if (rows.Count == 0) return NoData("PartOfName=" + part);
                return Ok(VendorTable(new[] { "ISIN", "CRNCY", "FundHouse", "Name", "Quantalys" }, rows));
            }
            case "/ef3_data/etfbyisin.aspx":
            {
                string isin = Q("isin"), ccy = Q("crncy");
                var rows = d.Etps.Where(e => e["ISIN"] == isin && (ccy == "" || e["Crncy"] == ccy))
                    .Select(e => new[] { e["ID"], EtpPageUrl(e["ISIN"]), e["Source"], e["ISIN"], e["Crncy"], WebUtility.HtmlEncode(e["Name"]), e["RefMktCode"] }).ToList();
                if (rows.Count == 0) return NoData($"isin={isin}&crncy={ccy}");
                return Ok(VendorTable(new[] { "ID", "URL", "Source", "ISIN", "Crncy", "Name", "RefMktCode" }, rows));
            }
            case "/ef3_data/borsaitalianaricerca.aspx":
            {
                string part = Q("PartOfName");
                var rows = d.Stocks.Where(s => part != "" && s["Name"].Contains(part, StringComparison.OrdinalIgnoreCase))
                    .Select(s => new[] { s["ISIN"], s["Name"], StockPageUrl(s["ISIN"]) }).ToList();
                if (rows.Count == 0) return NoData("PartOfName=" + part);
                return Ok(VendorTable(new[] { "ISIN", "Name", "URL" }, rows));
            }
            case "/ef3_data/borsaitalianabyisin.aspx":
            {
                var s = d.Stocks.FirstOrDefault(r => r["ISIN"] == Q("ISIN"));
                if (s == null) return NoData("ISIN=" + Q("ISIN"));
                return Ok(VendorTable(new[] { "ISIN", "Name", "URL" }, new[] { new[] { s["ISIN"], s["Name"], StockPageUrl(s["ISIN"]) } }));
            }
            case "/ef3_data/morningstar2nsf.aspx":
            case "/ef3_data/morn_region2nsf.aspx":
            {
                bool byArea = path.Contains("region");
                string key = byArea ? Q("area") : Q("category");
                var rows = d.Benchmarks.Where(b => b["Kind"] == (byArea ? "area" : "category") && b["Key"] == key)
                    .Select(b => new[] { b["MornCat"], b["MktName"], b["MktCode"], Comma(b["Weight"]) }).ToList();
                // Unknown category: a page without a table ("no data"); unknown area: an empty table.
                if (rows.Count == 0 && !byArea) return NoData("category=" + key);
                return Ok(VendorTable(new[] { "MornCat", "MktName", "MktCode", "MktWgh" }, rows));
            }
            case "/efsubscriber.aspx":
                // The subscription check: every sign-in is refused.
                return Ok(VendorPage($"<h1>Subscriber area</h1><p>No active subscription for {WebUtility.HtmlEncode(Q("emailaddress"))}: sign-in refused.</p>"));
        }
        return NotFound("www.marketdata.example" + path);
    }

    (int, string, string) SicavOnlineUrl(string isin)
    {
        var f = Funds(isin, "").FirstOrDefault();
        if (f == null) return NoData("ISIN=" + isin);
        return Ok(VendorTable(new[] { "ISIN", "Crncy", "FundHouse", "Name", "URL" },
            new[] { new[] { f["ISIN"], f["Crncy"], f["FundHouse"], f["Name"], FundAnalysisUrl(f["ISIN"]) } }));
    }

    // Fund page: "NAME|ISIN" title, NAV cell "CCY price", NAV date after the heading, Assogestioni category.
    (int, string, string) FundPage(string isin)
    {
        var f = Funds(isin, "").FirstOrDefault();
        if (f == null) return Ok($"<html><body><p>Fondo {WebUtility.HtmlEncode(isin)} non trovato</p></body></html>");
        var p = LastPrice(isin, f["Crncy"]);
        return Ok("<!DOCTYPE html>\r\n<html><head><title>" + f["Name"] + "|" + f["ISIN"] + "</title></head><body>\r\n" +
            "<table class=\"snapshot\">\r\n" +
            $"<tr><td class=\"line heading\">NAV<span class=\"heading\"><br />{p["Date"]}</span></td>" +
            $"<td class=\"line text\">{f["Crncy"]} {Comma(p.Num("Price"))}</td></tr>\r\n" +
            $"<tr><td class=\"line heading\">Categoria Assogestioni</td><td class=\"line text\">{f["Assogestioni"]}</td></tr>\r\n" +
            $"<tr><td class=\"line heading\">Categoria Morningstar</td><td class=\"line text\">{f["MornCat"]}</td></tr>\r\n" +
            string.Concat(d.FundAlloc.Where(a => a["ISIN"] == isin && MorningstarLabels.ContainsKey(a["Label"])).Select(a =>
                $"<tr><td class=\"line heading\">{MorningstarLabels[a["Label"]]}</td><td class=\"line text\">{Comma(a["Pct"])}</td></tr>\r\n")) +
            "</table></body></html>");
    }

    // The fund page's Italian labels for the breakdowns that fundalloc.csv keeps under the analysis page's labels.
    static readonly Dictionary<string, string> MorningstarLabels = new Dictionary<string, string> {
        ["Actions"] = "Azioni", ["Obligations"] = "Obbligazioni", ["Liquidités"] = "Liquidità", ["Autres"] = "Altro",
        ["AAA"] = "AAA", ["AA"] = "AA", ["A"] = "A", ["BBB"] = "BBB", ["BB"] = "BB", ["B"] = "B",
        ["1 à 3 ans"] = "Da 1 a 3 anni", ["3 à 5 ans"] = "Da 3 a 5 anni", ["5 à 7 ans"] = "Da 5 a 7 anni",
        ["7 à 10 ans"] = "Da 7 a 10 anni", ["10 à 15 ans"] = "Da 10 a 15 anni", ["15 à 20 ans"] = "Da 15 a 20 anni",
        ["20 à 30 ans"] = "Da 20 a 30 anni", ["30 ans et plus"] = "Oltre 30 anni",
        ["Afrique"] = "Africa", ["Asie - Pays dével."] = "Asia Sviluppata", ["Asie - Emergents"] = "Asia Emergente",
        ["Autralasie"] = "Australasia", ["Canada"] = "Canada", ["Eurozone"] = "Eurozona", ["Europe - Emergents"] = "Europa Emergente",
        ["Eur. hors zone Euro"] = "Europa ex Euro", ["Japon"] = "Giappone", ["Amérique latine"] = "America Latina",
        ["Moyen Orient"] = "Medio Oriente", ["Royaume Uni"] = "Regno Unito", ["Etats-Unis"] = "Stati Uniti" };

    static string Signed(string pct) => (pct.StartsWith("-") ? "" : "+") + Comma(pct);

    // Fund analysis page 1: name, ISIN, currency, NAV and its date, returns and volatilities.
    (int, string, string) FundAnalysis(string isin)
    {
        var f = Funds(isin, "").FirstOrDefault();
        if (f == null) return Ok($"<!DOCTYPE html><html><head><title>SicavOnline</title></head><body><p>Aucun fonds {WebUtility.HtmlEncode(isin)}</p></body></html>");
        var p = LastPrice(isin, f["Crncy"]);
        string perf(string k) => $"<td nowrap align=\"right\"><font color=\"{(f[k].StartsWith("-") ? "red" : "green")}\">{Signed(f[k])}</font></td>";
        string vol(string k) => $"<td nowrap align=\"right\">{Comma(f[k])}</td>";
        return Ok("<!DOCTYPE html>\r\n<html><head><title>Fiche - " + f["Name"] + " | " + f["ISIN"] + " - SicavOnline</title></head><body>\r\n" +
            $"<div class=\"label\">Devise de la part :</div><div class=\"value\">{f["Crncy"]}</div>\r\n" +
            $"<div class=\"label\">Valeur liquidative au {p["Date"]} :</div><div id=\"VL\">{Comma(p.Num("Price"))} {f["Crncy"]}</div>\r\n" +
            "<h3>Performances (%)</h3><table><tr><th>N-2</th><th>N-1</th><th>YTD</th><th>1 an</th><th>3 ans</th><th>5 ans</th></tr>" +
            "<tr>" + perf("Perf2yAgo") + perf("Perf1yAgo") + perf("PerfYTD") + perf("Cum1y") + perf("Cum3y") + perf("Cum5y") + "</tr></table>\r\n" +
            "<h3>Volatilité (%)</h3><table><tr>" + vol("Sigma1y") + vol("Sigma3y") + vol("Sigma5y") + "</tr></table>\r\n" +
            "</body></html>");
    }

    static readonly (string, string[])[] BreakdownSections =
    {
        ("Répartition par classe d'actifs", new[] { "Actions", "Actions préférentielles", "Obligations", "Obligations convertibles", "Liquidités", "Autres" }),
        ("Maturité", new[] { "1 à 3 ans", "3 à 5 ans", "5 à 7 ans", "7 à 10 ans", "10 à 15 ans", "15 à 20 ans", "20 à 30 ans", "30 ans et plus" }),
        ("Notation", new[] { "AAA", "AA", "A", "BBB", "BB", "B", "B-" }),
        ("Coupon", new[] { "0%" }.Concat(Enumerable.Range(1, 19).Select(i =>
            $"{(i * 0.5).ToString("0.0", CultureInfo.InvariantCulture)} % à  {((i + 1) * 0.5).ToString("0.0", CultureInfo.InvariantCulture)} %")).Append("Plus de 10%").ToArray()),
        ("Capitalisation boursière", new[] { "Géantes", "Grandes", "Moyennes", "Petites", "Micro" }),
        ("Répartition géographique", new[] { "Afrique", "Asie - Pays dével.", "Asie - Emergents", "Autralasie", "Canada", "Eurozone", "Europe - Emergents",
            "Eur. hors zone Euro", "Japon", "Amérique latine", "Moyen Orient", "Royaume Uni", "Etats-Unis" }),
        ("Répartition sectorielle", new[] { "Biens de conso défensifs", "Santé", "Technologie", "Services financiers", "Industrie", "Biens de conso cycliques",
            "Services de communication", "Matériaux de base", "Immobilier", "Energie", "Services publics" }),
    };

    // Fund analysis page 2 (&onglet=3): one "<td>label</td><td> pct&nbsp;%</td>" row per label.
    (int, string, string) FundAnalysisBreakdown(string isin)
    {
        var f = Funds(isin, "").FirstOrDefault();
        if (f == null) return Ok($"<!DOCTYPE html><html><head><title>SicavOnline</title></head><body><p>Aucun fonds {WebUtility.HtmlEncode(isin)}</p></body></html>");
        var pct = d.FundAlloc.Where(a => a["ISIN"] == isin).ToDictionary(a => a["Label"], a => a.Num("Pct"));
        var s = "<!DOCTYPE html>\r\n<html><head><title>Fiche - " + f["Name"] + " | " + f["ISIN"] + " - SicavOnline</title></head><body>\r\n";
        foreach (var (title, labels) in BreakdownSections)
            s += $"<h3>{title}</h3><table>" + string.Concat(labels.Select(l =>
                $"<tr><td>{l}</td><td> {Comma(pct.GetValueOrDefault(l), "0.0")}&nbsp;%</td></tr>")) + "</table>\r\n";
        return Ok(s + "</body></html>");
    }

    // Borsa Italiana ETF page: "Prezzo di riferimento" with "price - date" of the last price.
    (int, string, string) EtpPage(string isin)
    {
        var e = d.Etps.FirstOrDefault(r => r["ISIN"] == isin);
        if (e == null) return Ok($"<!DOCTYPE html><html><head><title>{isin} - Borsa Italiana</title></head><body><p>Strumento non trovato</p></body></html>");
        var p = LastPrice(isin, e["Crncy"]);
        return Ok($"<!DOCTYPE html>\r\n<html><head><title>{WebUtility.HtmlEncode(e["Name"])} - Borsa Italiana</title></head><body>\r\n<table>" +
            $"<tr><td>Codice Isin</td><td><span class=\"t-text -right\">{isin}</span></td></tr>\r\n" +
            $"<tr><td>Prezzo di riferimento</td><td><span class=\"t-text -right\">{Comma(p.Num("Price"), "0.000")} - {p["Date"]}</span></td></tr>\r\n" +
            "</table></body></html>");
    }

    // Borsa Italiana share page: official price (ends at a space) and last trade price.
    (int, string, string) StockPage(string isin)
    {
        var s = d.Stocks.FirstOrDefault(r => r["ISIN"] == isin);
        if (s == null) return Ok($"<!DOCTYPE html><html><head><title>{isin} - Borsa Italiana</title></head><body><p>Strumento non trovato</p></body></html>");
        return Ok($"<!DOCTYPE html>\r\n<html><head><title>{s["Name"]} - Borsa Italiana</title></head><body>\r\n<table>" +
            $"<tr><td>Prezzo Ultimo Contratto</td><td><span class=\"t-text -right\">{Comma(s["PrezzoUltimo"])}</span></td></tr>\r\n" +
            $"<tr><td>Prezzo ufficiale</td><td><span class=\"t-text -right\">{Comma(s["PrezzoUfficiale"])} </span></td></tr>\r\n" +
            "</table></body></html>");
    }

    Row Bond(string isin, string venue) => d.Bonds.FirstOrDefault(b => b["ISIN"] == isin && b["Venue"] == venue);

    (int, string, string) MotBond(string isin)
    {
        var b = Bond(isin, "MOT");
        if (b == null) return Ok($"<!DOCTYPE html><html><head><title>{isin} - Borsa Italiana</title></head><body><p>Strumento non trovato</p></body></html>");
        return Ok($"<!DOCTYPE html>\r\n<html><head><title>{b["Name"]}- Borsa Italiana</title></head><body>\r\n<table>" +
            $"<tr><th>Codice Isin</th><td>{isin}</td></tr>\r\n" +
            $"<tr><th>Prezzo ufficiale</th><td><span class=\"t-text -right\">{Comma(b["Price"])}</span></td></tr>\r\n" +
            "</table></body></html>");
    }

    // Boerse Berlin: name in <h1>, price after the first `_last"`; unknown = the exchange's own heading.
    (int, string, string) BerlinBond(string isin)
    {
        var b = Bond(isin, "BERLIN");
        string name = b == null ? "B&ouml;rse Berlin Xontro Trading" : WebUtility.HtmlEncode(b["Name"]);
        string price = b == null ? "0,00" : Comma(b["Price"]);
        return Ok($"<!DOCTYPE html>\r\n<html><head><title>Bonds {isin}</title></head><body><h1>{name}</h1>\r\n" +
            $"<table><tr><th>ISIN</th><td>{isin}</td></tr><tr><th>Letzter Preis</th><td class=\"price_last\">{price}</td></tr></table></body></html>");
    }

    // EuroTLX: price in the first cell after "Prezzo di chiusura", name after "Descrizione"; unknown = 0 and "".
    (int, string, string) EtlxBond(string isin)
    {
        var b = Bond(isin, "ETLX");
        return Ok($"<!DOCTYPE html>\r\n<html><head><title>EuroTLX - {isin}</title></head><body>\r\n<table>" +
            $"<tr><th>Descrizione</th><td>{(b == null ? "" : b["Name"])}</td></tr>\r\n" +
            $"<tr><th>Prezzo di chiusura</th><td>{(b == null ? "0" : Comma(b["Price"]))}</td></tr>\r\n" +
            "</table></body></html>");
    }

    // investing.com: today's rate = the last rate of the pair in fxrates.csv.
    (int, string, string) Investing(string pair)
    {
        var parts = pair.ToUpperInvariant().Split('-');
        var r = parts.Length == 2 ? d.FxRates.LastOrDefault(x => x["Fx1"] == parts[0] && x["Fx2"] == parts[1]) : null;
        if (r == null) return NotFound("www.investing.com/currencies/" + pair);
        return Ok($"<!DOCTYPE html>\r\n<html><head><title>{parts[0]} {parts[1]} | Exchange rate</title></head><body>\r\n" +
            $"<h1>{parts[0]}/{parts[1]} - {r["Date"]}</h1><div><span class=\"text-2xl\" data-test=\"instrument-price-last\">{r["Rate"]}</span></div></body></html>");
    }

    (int, string, string) YahooHistory(string symbol)
    {
        // The history page here carries only the share's name, symbol and a currency line, unlike
        // the real page, which also lists the price history.
        var stock = d.AvStocks.FirstOrDefault(s => s["Symbol"] == Uri.UnescapeDataString(symbol));
        if (stock == null) return NotFound("finance.yahoo.com/quote/" + symbol);
        return Ok($"<!DOCTYPE html><html><body><h1>{stock["Name"]} ({stock["Symbol"]})</h1><span>Currency in {stock["Currency"]}</span></body></html>");
    }

    (int, string, string) AlphaVantage(Func<string, string> Q)
    {
        const string Json = "application/json";
        if (Q("apikey") == "")
            return Ok("{\n    \"Error Message\": \"the parameter apikey is invalid or missing.\"\n}", Json);
        string fn = Q("function");
        if (fn == "SYMBOL_SEARCH")
        {
            string kw = Q("keywords");
            var found = d.AvStocks.Where(s => kw != "" && (s["Symbol"].Contains(kw, StringComparison.OrdinalIgnoreCase) || s["Name"].Contains(kw, StringComparison.OrdinalIgnoreCase)));
            // Every match gets the same market hours, time zone and a match score of 1.0000 here,
            // while the real service gives each region's own hours and time zone and scores each
            // match by how well it fits the keywords.
            var items = found.Select(s => "        {\n" +
                $"            \"1. symbol\": \"{s["Symbol"]}\",\n            \"2. name\": \"{s["Name"]}\",\n            \"3. type\": \"{s["Type"]}\",\n" +
                $"            \"4. region\": \"{s["Region"]}\",\n            \"5. marketOpen\": \"09:00\",\n            \"6. marketClose\": \"17:30\",\n" +
                $"            \"7. timezone\": \"UTC+01\",\n            \"8. currency\": \"{s["Currency"]}\",\n            \"9. matchScore\": \"1.0000\"\n        }}");
            return Ok("{\n    \"bestMatches\": [\n" + string.Join(",\n", items) + "\n    ]\n}", Json);
        }
        var stock = d.AvStocks.FirstOrDefault(s => s["Symbol"] == Q("symbol"));
        if (fn == "OVERVIEW")
        {
            if (stock == null) return Ok("{}", Json);
            string[] keys = { "Symbol", "AssetType", "Name", "Description", "Exchange", "Currency", "Country", "Sector", "Industry",
                "PERatio", "DividendPerShare", "DividendYield", "EPS", "AnalystTargetPrice" };
            // AssetType is always Common Stock and the answer holds only these fourteen fields
            // plus a fixed LatestQuarter, whereas the real OVERVIEW reports each company's own
            // type and latest quarter among many more fields.
            string val(string k) => k == "Symbol" ? stock["Symbol"] : k == "AssetType" ? "Common Stock" : stock[k];
            return Ok("{\n" + string.Concat(keys.Select(k => $"    \"{k}\": \"{val(k)}\",\n")) + "    \"LatestQuarter\": \"2026-09-30\"\n}", Json);
        }
        // All three series come back as CSV whatever datatype is asked for, while the real service
        // sends JSON unless datatype=csv; the whole history is also sent regardless of outputsize,
        // where the real default, compact, gives only the latest 100 points.
        if (fn == "TIME_SERIES_DAILY" || fn == "TIME_SERIES_DAILY_ADJUSTED" || fn == "TIME_SERIES_WEEKLY_ADJUSTED")
        {
            if (stock == null)
                return Ok("{\n    \"Error Message\": \"Invalid API call. Please retry or visit the documentation for " + fn + ".\"\n}", Json);
            var days = d.AvPrices.Where(p => p["Symbol"] == stock["Symbol"]).ToList();
            var lines = new List<string>();
            if (fn == "TIME_SERIES_DAILY")
            {
                lines.Add("timestamp,open,high,low,close,volume");
                lines.AddRange(days.AsEnumerable().Reverse().Select(p => $"{p["Date"]},{p["Open"]},{p["High"]},{p["Low"]},{p["Close"]},{p["Volume"]}"));
            }
            else if (fn == "TIME_SERIES_DAILY_ADJUSTED")
            {
                lines.Add("timestamp,open,high,low,close,adjusted_close,volume,dividend_amount,split_coefficient");
                // Every day carries a dividend of 0.0000 and a split coefficient of 1.0 here,
                // unlike the real adjusted series, which reports the dividends and splits that
                // actually occurred.
                lines.AddRange(days.AsEnumerable().Reverse().Select(p => $"{p["Date"]},{p["Open"]},{p["High"]},{p["Low"]},{p["Close"]},{p["AdjClose"]},{p["Volume"]},0.0000,1.0"));
            }
            else
            {
                // Weeks built from the daily rows: first open, highest high, lowest low, last close, summed volume.
                lines.Add("timestamp,open,high,low,close,adjusted close,volume,dividend amount");
                var weeks = days.GroupBy(p => ISOWeek.GetYear(p.Date("Date")) * 100 + ISOWeek.GetWeekOfYear(p.Date("Date"))).Reverse();
                foreach (var w in weeks)
                {
                    var l = w.Last();
                    // The dividend amount is fixed at 0.0000 for every week, where the real weekly
                    // adjusted series reports the dividends paid in that week.
                    lines.Add($"{l["Date"]},{w.First()["Open"]},{w.Max(p => p.Num("High")).ToString("0.0000", CultureInfo.InvariantCulture)}," +
                              $"{w.Min(p => p.Num("Low")).ToString("0.0000", CultureInfo.InvariantCulture)},{l["Close"]},{l["AdjClose"]},{w.Sum(p => long.Parse(p["Volume"]))},0.0000");
                }
            }
            return Ok(string.Concat(lines.Select(l => l + "\r\n")), "text/csv");
        }
        return Ok("{\n    \"Error Message\": \"This API function (" + fn + ") does not exist.\"\n}", Json);
    }
}
