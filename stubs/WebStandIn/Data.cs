// Stands in for the databases behind the vendor data server and the quote, fund and FX sites: reads
// the stand-in's own data files (data/*.csv: ';'-separated, '#' comment lines, a header line).
using System.Globalization;

/// <summary>
/// Rows of one file share its header-to-index map; a cell is read by header name, numbers
/// invariantly, dates as yyyy-MM-dd if hyphenated, else dd/MM/yyyy.
/// </summary>
class Row
{
    readonly Dictionary<string, int> cols;
    readonly string[] cells;
    public Row(Dictionary<string, int> cols, string[] cells) { this.cols = cols; this.cells = cells; }
    public string this[string col] => cells[cols[col]];
    public double Num(string col) => double.Parse(this[col], CultureInfo.InvariantCulture);
    public DateTime Date(string col) => DateTime.ParseExact(this[col], this[col].Contains('-') ? "yyyy-MM-dd" : "dd/MM/yyyy", CultureInfo.InvariantCulture);
}

class Data
{
    public readonly List<Row> Markets, Correlations, MktPrices, FxRates, Funds, FundAlloc, Etps, InstrPrices,
        Stocks, Bonds, AvStocks, AvPrices, Benchmarks;

    public Data(string dir)
    {
        List<Row> Load(string name)
        {
            var lines = File.ReadAllLines(Path.Combine(dir, name)).Where(l => l.Length > 0 && !l.StartsWith("#")).ToList();
            var head = lines[0].Split(';');
            var cols = head.Select((h, i) => (h, i)).ToDictionary(p => p.h, p => p.i);
            return lines.Skip(1).Select(l => new Row(cols, l.Split(';'))).ToList();
        }
        Markets = Load("markets.csv");
        Correlations = Load("correlations.csv");
        MktPrices = Load("mktprices.csv");
        FxRates = Load("fxrates.csv");
        Funds = Load("funds.csv");
        FundAlloc = Load("fundalloc.csv");
        Etps = Load("etps.csv");
        InstrPrices = Load("instrprices.csv");
        Stocks = Load("stocks.csv");
        Bonds = Load("bonds.csv");
        AvStocks = Load("avstocks.csv");
        AvPrices = Load("avprices.csv");
        Benchmarks = Load("benchmarks.csv");
    }
}
