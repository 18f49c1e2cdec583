// Stands in for Excel automation (Microsoft.Office.Interop.Excel), since Excel is not on this machine:
// a worksheet, held by ClosedXML.
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public class Worksheet
    {
        private readonly IXLWorksheet _ws;

        internal Worksheet(IXLWorksheet ws) { _ws = ws; }

        // All cells of the sheet; Cells(row, column) goes through Range's default member Item.
        public Range Cells
        {
            get { return new Range(_ws, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber); }
        }

        // Range("A1", "M1"), Range("A2", "M1000"), Range("A:A").
        public Range Range(object Cell1, object Cell2 = null)
        {
            var r = _ws.Range(Cell2 == null ? (string)Cell1 : Cell1 + ":" + Cell2);
            return new Range(_ws, r.RangeAddress.FirstAddress.RowNumber, r.RangeAddress.FirstAddress.ColumnNumber,
                r.RangeAddress.LastAddress.RowNumber, r.RangeAddress.LastAddress.ColumnNumber);
        }

        // From the first to the last cell holding a value; A1 on an empty sheet, as in Excel.
        public Range UsedRange
        {
            get
            {
                var r = _ws.RangeUsed();
                if (r == null) return new Range(_ws, 1, 1, 1, 1);
                return new Range(_ws, r.RangeAddress.FirstAddress.RowNumber, r.RangeAddress.FirstAddress.ColumnNumber,
                    r.RangeAddress.LastAddress.RowNumber, r.RangeAddress.LastAddress.ColumnNumber);
            }
        }
    }
}
