// Stands in for the commercial grid control EvteRio.Windows.iGridLib: cell and header styles and the
// drop-down list. A style only holds what was set on it; a cell's look is resolved cell -> cell style
// -> row style -> column style -> grid default column style.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    public class iGCellStyle
    {
        internal iGContentAlignment? textAlign, imageAlign;
        internal Color backColor, foreColor;
        internal iGCellType? type;
        internal iGBool? singleClickEdit, readOnly, selectable;
        internal iGIndent? contentIndent;
        internal string formatString;
        internal iGDropDownList dropDownControl;
        internal ImageList imageList;
        internal Font font;
        internal iGCustomDrawFlags? customDrawFlags;
        internal Type valueType;

        public iGCellStyle() { }
        public iGCellStyle(bool designTime) { }

        public iGContentAlignment TextAlign { get { return textAlign ?? iGContentAlignment.MiddleLeft; } set { textAlign = value; } }
        public iGContentAlignment ImageAlign { get { return imageAlign ?? iGContentAlignment.MiddleLeft; } set { imageAlign = value; } }
        public Color BackColor { get { return backColor; } set { backColor = value; } }
        public Color ForeColor { get { return foreColor; } set { foreColor = value; } }
        public iGCellType Type { get { return type ?? iGCellType.Text; } set { type = value; } }
        public iGBool SingleClickEdit { get { return singleClickEdit ?? iGBool.False; } set { singleClickEdit = value; } }
        public iGBool ReadOnly { get { return readOnly ?? iGBool.False; } set { readOnly = value; } }
        public iGBool Selectable { get { return selectable ?? iGBool.True; } set { selectable = value; } }
        public iGIndent ContentIndent { get { return contentIndent ?? iGrid.DefaultIndent; } set { contentIndent = value; } }
        public string FormatString { get { return formatString; } set { formatString = value; } }
        public iGDropDownList DropDownControl { get { return dropDownControl; } set { dropDownControl = value; } }
        public ImageList ImageList { get { return imageList; } set { imageList = value; } }
        public Font Font { get { return font; } set { font = value; } }
        public iGCustomDrawFlags CustomDrawFlags { get { return customDrawFlags ?? 0; } set { customDrawFlags = value; } }
        public Type ValueType { get { return valueType; } set { valueType = value; } }
    }

    public class iGColHdrStyle
    {
        internal iGContentAlignment? textAlign;
        internal iGStringFormatFlags? textFormatFlags;
        internal Color backColor;

        public iGColHdrStyle() { }
        public iGColHdrStyle(bool designTime) { }

        public iGContentAlignment TextAlign { get { return textAlign ?? iGContentAlignment.MiddleLeft; } set { textAlign = value; } }
        public iGStringFormatFlags TextFormatFlags { get { return textFormatFlags ?? iGStringFormatFlags.NoWrap; } set { textFormatFlags = value; } }
        public Color BackColor { get { return backColor; } set { backColor = value; } }
    }

    // A list of values for combo editing; the cell gets the chosen item.
    public class iGDropDownList
    {
        /// <summary>
        /// Items here is a plain list of values, unlike the library's drop-down list, whose items
        /// pair a value with the text shown for it.
        /// </summary>
        private readonly List<object> items = new List<object>();
        public List<object> Items { get { return items; } }
    }
}
