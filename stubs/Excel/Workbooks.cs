// Stands in for Excel automation (Microsoft.Office.Interop.Excel), since Excel is not on this machine:
// the Workbooks collection of the Application.
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public class Workbooks
    {
        private readonly Application _app;

        internal Workbooks(Application app) { _app = app; }

        public Workbook Add()
        {
            var xl = new XLWorkbook();
            xl.AddWorksheet("Sheet1");
            return Track(new Workbook(_app, xl, true));
        }

        public Workbook Open(string Filename)
        {
            return Track(new Workbook(_app, new XLWorkbook(Filename), false));
        }

        private Workbook Track(Workbook wb)
        {
            _app.Open.Add(wb);
            return wb;
        }
    }
}
