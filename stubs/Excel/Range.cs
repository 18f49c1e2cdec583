// Stands in for Excel automation (Microsoft.Office.Interop.Excel), since Excel is not on this machine:
// a block of cells of a worksheet, read and written through ClosedXML.
using System;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public class Range
    {
        private readonly IXLWorksheet _ws;
        private readonly int _r1, _c1, _r2, _c2;
        private readonly bool _rows;

        internal Range(IXLWorksheet ws, int r1, int c1, int r2, int c2, bool rows = false)
        {
            _ws = ws; _r1 = r1; _c1 = c1; _r2 = r2; _c2 = c2; _rows = rows;
        }

        // Cells(row, column) counts from this range's top-left cell, as in Excel.
        public Range this[object RowIndex, object ColumnIndex]
        {
            get
            {
                int r = _r1 + Convert.ToInt32(RowIndex) - 1, c = _c1 + Convert.ToInt32(ColumnIndex) - 1;
                return new Range(_ws, r, c, r, c);
            }
        }

        public Range Cells
        {
            get { return new Range(_ws, _r1, _c1, _r2, _c2); }
        }

        public Range Rows
        {
            get { return new Range(_ws, _r1, _c1, _r2, _c2, true); }
        }

        public Range EntireColumn
        {
            get { return new Range(_ws, 1, _c1, XLHelper.MaxRowNumber, _c2); }
        }

        // Rows.Count is the number of rows, otherwise the number of cells.
        public int Count
        {
            get { return _rows ? _r2 - _r1 + 1 : (_r2 - _r1 + 1) * (_c2 - _c1 + 1); }
        }

        // The value of the top-left cell: Nothing when empty, a Double, String, Boolean or Date.
        // Text that reads as a number is stored as a number, and "" or DBNull empties the cell, as Excel does.
        public object Value
        {
            get
            {
                XLCellValue v = _ws.Cell(_r1, _c1).Value;
                switch (v.Type)
                {
                    case XLDataType.Blank: return null;
                    case XLDataType.Boolean: return v.GetBoolean();
                    case XLDataType.Number: return v.GetNumber();
                    case XLDataType.Text: return v.GetText();
                    case XLDataType.DateTime: return v.GetDateTime();
                    default: return v.ToString();
                }
            }
            set
            {
                double d;
                var s = value as string;
                if (value is DBNull || s == "") value = null;
                if (s != null && double.TryParse(s, System.Globalization.NumberStyles.Float, null, out d)) value = d;
                _ws.Cell(_r1, _c1).Value = XLCellValue.FromObject(value);
            }
        }

        public Font Font
        {
            get { return new Font(Style.Font); }
        }

        public XlHAlign HorizontalAlignment
        {
            set { if (value == XlHAlign.xlHAlignCenter) Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center; }
        }

        public void AutoFit()
        {
            _ws.Columns(_c1, _c2).AdjustToContents();
        }

        // Whole columns take the style as columns, not cell by cell.
        private IXLStyle Style
        {
            get
            {
                if (_r1 == 1 && _r2 == XLHelper.MaxRowNumber) return _ws.Columns(_c1, _c2).Style;
                return _ws.Range(_r1, _c1, _r2, _c2).Style;
            }
        }
    }

    public class Font
    {
        private readonly IXLFont _f;

        internal Font(IXLFont f) { _f = f; }

        public bool Bold { get { return _f.Bold; } set { _f.Bold = value; } }
        public string Name { get { return _f.FontName; } set { _f.FontName = value; } }
        public double Size { get { return _f.FontSize; } set { _f.FontSize = value; } }
    }

    public enum XlHAlign
    {
        xlHAlignCenter = -4108
    }
}
