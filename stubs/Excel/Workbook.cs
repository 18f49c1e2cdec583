// Stands in for Excel automation (Microsoft.Office.Interop.Excel), since Excel is not on this machine:
// a workbook, held by ClosedXML.
using System.Linq;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public class Workbook
    {
        private readonly Application _app;
        internal readonly XLWorkbook Xl;
        internal readonly bool IsNew;
        internal string Path;

        internal Workbook(Application app, XLWorkbook xl, bool isNew)
        {
            _app = app; Xl = xl; IsNew = isNew;
        }

        public Worksheet ActiveSheet
        {
            get { return new Worksheet(Xl.Worksheets.FirstOrDefault(s => s.TabActive) ?? Xl.Worksheet(1)); }
        }

        public Sheets Worksheets
        {
            get { return new Sheets(Xl); }
        }

        public void Close()
        {
            _app.Open.Remove(this);
            Xl.Dispose();
        }
    }

    // Worksheets("name") and Worksheets(1): Item is the default member.
    public class Sheets
    {
        private readonly XLWorkbook _xl;

        internal Sheets(XLWorkbook xl) { _xl = xl; }

        public Worksheet this[object Index]
        {
            get
            {
                var s = Index as string;
                return new Worksheet(s != null ? _xl.Worksheet(s) : _xl.Worksheet(System.Convert.ToInt32(Index)));
            }
        }
    }
}
