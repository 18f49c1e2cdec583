// Stands in for the commercial grid control EvteRio.Windows.iGridLib: its enums, value types,
// event arguments, delegates and the drop-down control interface, as the callers use them.
using System;
using System.Drawing;
using System.Drawing.Text;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib.iGInternalInfrastructure
{
    // Present only so that the add-on's using directive resolves.
    internal static class Namespace { }
}

namespace EvteRio.Windows.iGridLib
{
    /// <summary>
    /// This stub's iGBool has no NotSet member, unlike the library's. Here an unset style value is
    /// a null in the style's nullable field instead.
    /// </summary>
    public enum iGBool { True, False }
    public enum iGBorderStyle { None, Single, Flat, FlatSingle, Raised, Etched, Custom3D, Office2007GrayFlat, Office2007GrayThin }
    public enum iGCellType { Default, Text, Check }
    public enum iGContentAlignment { TopLeft, TopRight, MiddleLeft, MiddleCenter, MiddleRight }
    public enum iGControlPaintAppearance { Flat, Normal, Raised, StyleFlat, Office2003, Office2007, Office2010Blue }
    public enum iGGridLinesMode { None, Horizontal, Both }
    /// <summary>
    /// This stub lists only One. The library's selection mode also has multi-selection modes.
    /// </summary>
    public enum iGSelectionMode { One }
    /// <summary>
    /// This stub lists only Descending. The library's sort order also has Ascending.
    /// </summary>
    public enum iGSortOrder { Descending }
    public enum iGStringFormatFlags { NoWrap, WordWrap }
    public enum iGTreeButtonState { Absent, Visible, VisibleCollapsed, Hidden }
    [Flags] public enum iGCellTypeFlags { ThreeState = 1 }
    // GroupRow marks the rows that Group() makes.
    public enum iGRowType { Normal, GroupRow }
    [Flags] public enum iGCustomDrawFlags { Foreground = 1 }
    [Flags] public enum iGControlState { Hot = 1, Pressed = 2 }
    public enum iGActions { EndRow, HomeRow }
    /// <summary>
    /// This stub lists only Hide. The library's scroll bar visibility also has modes that show the
    /// bar.
    /// </summary>
    public enum iGScrollBarVisibility { Hide }
    public enum iGSearchAsTypeMode { Seek }

    public struct iGIndent
    {
        public int Left, Top, Right, Bottom;
        public iGIndent(int left, int top, int right, int bottom) { Left = left; Top = top; Right = right; Bottom = bottom; }
    }

    public interface IiGDropDownControl
    {
        Control GetDropDownControl(iGrid grid, Font font, Type interfaceType);
        bool AutoSubstitution { get; }
        bool CloseButton { get; }
        bool CommitOnHide { get; }
        bool HideColHdrDropDown { get; }
        bool Sizeable { get; }
        ImageList ImageList { get; }
        string Text { get; }
        int Width { get; }
        int Height { get; }
        void SetTextRenderingHint(TextRenderingHint textRenderingHint);
        void OnShowing();
        void OnShow();
        void OnHide();
        object GetItemByText(string text);
        object GetItemByValue(object value, bool firstByOrder);
        int GetItemImageIndex(object item);
        object GetItemValue(object item);
        object SelectedItem { get; set; }
    }

    public class iGCellClickEventArgs : EventArgs
    {
        internal iGCellClickEventArgs(int row) { RowIndex = row; }
        public int RowIndex { get; private set; }
    }
    public class iGBeforeCommitEditEventArgs : EventArgs
    {
        internal iGBeforeCommitEditEventArgs(int row, int col, string text, object value) { RowIndex = row; ColIndex = col; NewText = text; NewValue = value; }
        public int RowIndex { get; private set; }
        public int ColIndex { get; private set; }
        public string NewText { get; private set; }
        public object NewValue { get; set; }
    }
    public class iGAfterCommitEditEventArgs : EventArgs { }
    public class iGRequestCellToolTipTextEventArgs : EventArgs
    {
        internal iGRequestCellToolTipTextEventArgs(int row, int col) { RowIndex = row; ColIndex = col; }
        public int RowIndex { get; private set; }
        public int ColIndex { get; private set; }
        public string Text { get; set; }
    }
    public class iGColSetChangeEventArgs : EventArgs
    {
        internal iGColSetChangeEventArgs(int col, int count) { ColIndex = col; ColCount = count; }
        public int ColIndex { get; private set; }
        public int ColCount { get; private set; }
    }
    public class iGCellMouseUpEventArgs : EventArgs
    {
        internal iGCellMouseUpEventArgs(int row, int col, Point pos, MouseButtons button) { RowIndex = row; ColIndex = col; MousePos = pos; Button = button; }
        public int RowIndex { get; private set; }
        public int ColIndex { get; private set; }
        public Point MousePos { get; private set; }
        public MouseButtons Button { get; private set; }
    }
    public class iGRequestEditEventArgs : EventArgs
    {
        internal iGRequestEditEventArgs(int row, int col, char keyChar, string text) { RowIndex = row; ColIndex = col; KeyChar = keyChar; Text = text; }
        public int RowIndex { get; private set; }
        public int ColIndex { get; private set; }
        public char KeyChar { get; private set; }
        public string Text { get; set; }
    }
    public class iGCustomDrawCellEventArgs : EventArgs
    {
        internal iGCustomDrawCellEventArgs(int row, int col, Graphics g, Rectangle bounds) { RowIndex = row; ColIndex = col; Graphics = g; Bounds = bounds; }
        public int RowIndex { get; private set; }
        public int ColIndex { get; private set; }
        public Graphics Graphics { get; private set; }
        public Rectangle Bounds { get; private set; }
    }
    public class iGCustomDrawControlEventArgs : EventArgs
    {
        internal iGCustomDrawControlEventArgs(Graphics g, Rectangle bounds) { Graphics = g; Bounds = bounds; }
        public Graphics Graphics { get; private set; }
        public Rectangle Bounds { get; private set; }
    }
    public class iGCustomDrawComboButtonEventArgs : EventArgs
    {
        internal iGCustomDrawComboButtonEventArgs(int row, int col, Rectangle bounds, iGControlState state, Graphics g) { RowIndex = row; ColIndex = col; Bounds = bounds; State = state; Graphics = g; DoDefault = true; }
        public int RowIndex { get; private set; }
        public int ColIndex { get; private set; }
        public Rectangle Bounds { get; private set; }
        public iGControlState State { get; private set; }
        public Graphics Graphics { get; private set; }
        public bool DoDefault { get; set; }
    }
    public class iGRequestElemControlToolTipTextEventArgs : EventArgs
    {
        internal iGRequestElemControlToolTipTextEventArgs(int row, int col) { RowIndex = row; ColIndex = col; }
        public int RowIndex { get; private set; }
        public int ColIndex { get; private set; }
        public string Text { get; set; }
    }

    public delegate void iGCellClickEventHandler(object sender, iGCellClickEventArgs e);
    public delegate void iGBeforeCommitEditEventHandler(object sender, iGBeforeCommitEditEventArgs e);
    public delegate void iGAfterCommitEditEventHandler(object sender, iGAfterCommitEditEventArgs e);
    public delegate void iGRequestCellToolTipTextEventHandler(object sender, iGRequestCellToolTipTextEventArgs e);
    public delegate void iGColSetChangeEventHandler(object sender, iGColSetChangeEventArgs e);
    public delegate void iGCellMouseUpEventHandler(object sender, iGCellMouseUpEventArgs e);
    public delegate void iGRequestEditEventHandler(object sender, iGRequestEditEventArgs e);
    public delegate void iGCustomDrawCellEventHandler(object sender, iGCustomDrawCellEventArgs e);
    public delegate void iGCustomDrawControlEventHandler(object sender, iGCustomDrawControlEventArgs e);
    public delegate void iGCustomDrawComboButtonEventHandler(object sender, iGCustomDrawComboButtonEventArgs e);
    public delegate void iGRequestElemControlToolTipTextEventHandler(object sender, iGRequestElemControlToolTipTextEventArgs e);
}
