/*
 * Builds and drives the one filter box that all filterable columns of a grid share.
 * iGFilterBoxCore creates the controls inside one container: a tool strip, a search box, the
 * item-list grid, the AND/OR combo box, the custom-condition grid and the OK/Cancel/Apply buttons.
 * iGDropDownFilterBox is the drop-down object the grid keeps for each column, and it holds that
 * column's iGFilterCriteria. When a column's box opens, OnShowing subscribes that column to the
 * core's UpdateFilterCriteria and EmptyFilterCriteria events and refills the lists from the
 * column's cells and stored criteria. OK and Apply raise UpdateFilterCriteria, so the column
 * writes the checked items and conditions back before the manager reapplies the filter; OnHide
 * unsubscribes the column again.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using System.Windows.Forms;
using System.ComponentModel;
using System.Collections.Generic;
using System.Reflection;
using EvteRio.Windows.iGridLib.iGInternalInfrastructure;

namespace EvteRio.Windows.iGridLib.Filtering
{
  public partial class iGAutoFilterManager
  {
    #region iGAutoFilterManager - Internal data

    /// <summary>
    /// Attach creates one instance and passes it to every column's iGDropDownFilterBox, so this is
    /// the only set of controls. Its lists hold whatever the most recently opened column put into
    /// them.
    /// </summary>
    internal class iGFilterBoxCore : IDisposable
    {
      #region iGFilterBoxCore - Internal data

      private readonly iGAutoFilterManager fAFM;
      private readonly iGrid fParentGrid;

      #region Definitions of distance between some controls on Filter Box

      /// <summary>
      /// Distances in pixels at 96 DPI. The constructor scales them by the DPI ratio into the
      /// readonly fields, and only those scaled fields are used for layout.
      /// </summary>
      private const int CONTAINER_PADDING = 4,
                        SPACE_BETWEEN_CONTROLS = 4,
                        GRID_CUSTOM_FILTER_IMAGE_PADDING = 1;

      private readonly int fContainerPadding,
                           fSpaceBetweenControls;

      #endregion
      private readonly int fGridCustomFilterImagePadding;

      /// <summary>
      /// Cell style for items that are still checked in stored criteria but no longer occur in the
      /// column. ApplyFontSettings recreates its italic font, and Dispose releases that font.
      /// </summary>
      internal readonly iGCellStyle fAbsentItemCellStyle;
      private readonly Image fImageCalendar, fImageActionRemove;
      /// <summary>
      /// Indexed by (int)iGCustomFilterOperator. The same image is used for the operator menu item
      /// and for drawing column 0 of the custom-condition grid.
      /// </summary>
      private readonly Image[] fOperatorImages;
      private readonly StringFormat fNoItemsStringFormat;

      /// <summary>
      /// True when the operator menu was opened from a condition row, so a menu click replaces that
      /// row's operator. False when it was opened from the More Filters button, so a click adds a
      /// new row.
      /// </summary>
      private bool fEditCustomConditionOperator;
      /// <summary>
      /// Number of data rows (the Select All row is not counted) that are currently visible in the
      /// item list. At zero, the background shows the "no items" text and OK is enabled only by
      /// condition rows.
      /// </summary>
      internal int fVisibleFilterItemCount;
      private bool fDisposed;
      /// <summary>
      /// The form whose AcceptButton was set to OK. It is kept so that ClearAcceptButton clears the
      /// same form even after the container has moved.
      /// </summary>
      private Form fParentForm;
      /// <summary>
      /// Reported to the grid through iGDropDownFilterBox.HideColHdrDropDown. Apply sets it to
      /// false only while ReapplyFilter runs.
      /// </summary>
      internal bool fHideColHdrDropDown = true;

      #endregion
      #region iGFilterBoxCore - Controls of the filter box

      #region iGFilterBoxCore - Define controls as members

      internal readonly AFMContainerControl fContainer;
      internal readonly AFMToolStrip fToolStripMain;
      internal readonly ToolStripDropDownButton fToolStripDropDownButtonClear;
      internal readonly ToolStripMenuItem fToolStripMenuItemClearColumnFilter,
                                          fToolStripMenuItemClearGridFilter;
      internal readonly ToolStripDropDownButton fToolStripDropDownButtonMoreFilters;
      internal readonly ToolStripDropDownButton fToolStripDropDownButtonTools;
      internal readonly ToolStripMenuItem fToolStripMenuItemSaveGridFilter,
                                          fToolStripMenuItemRestoreGridFilter,
                                          fToolStripMenuItemKeepAbsentCheckedItems,
                                          fToolStripMenuItemReapplyFilterAfterEditing,
                                          fToolStripMenuItemShowInterfaceTips;
      internal readonly ContextMenuStrip fContextMenuStripCustomFilterOperators;
      internal readonly ToolStripDropDown fToolStripDropDownCustomFilterDatePicker;
      internal readonly AFMToolStripControlHostDatePicker fToolStripControlHostCustomFilterDatePicker;
      internal readonly AFMSearchTextBox fTextBoxSearch;
      internal readonly iGrid fGridItemList;
      internal readonly ComboBox fComboBoxConditionsOperator;
      internal readonly iGrid fGridCustomFilter;
      internal readonly FlowLayoutPanel fLayoutPanelOKCancel;
      internal readonly Button fButtonOK, fButtonCancel, fButtonApply;
      internal readonly ToolTip fToolTip;

      #endregion

      #endregion

      #region iGFilterBoxCore - Constructor

      /// <summary>
      /// The order of steps matters. The DPI ratio comes first, because padding, the image size
      /// prefix, column widths and button padding depend on it. Images are loaded before the
      /// custom-grid columns are sized from their widths. The Apply* calls at the end need every
      /// control to exist already.
      /// </summary>
      public iGFilterBoxCore(iGAutoFilterManager afm, iGrid grid)
      {
        fAFM = afm;
        fParentGrid = grid;
        #region Get the graphics DPI

        // The DPI is read from a Graphics object created over a temporary bitmap, because the
        // container has no window handle yet.
        using (Bitmap tempBitmap = new Bitmap(16, 16))
          using (Graphics tempGraphics = Graphics.FromImage(tempBitmap))
          {
            fDeviceDpi = tempGraphics.DpiX;
          }
        #endregion
        #region Calculate DPI ratio

        // Example: 144 DPI gives a ratio of 1.5. Anything below 96 DPI is clamped to 1, so
        // controls are never scaled down.
        fDeviceDpiRatio = fDeviceDpi / 96f;
        if (fDeviceDpiRatio < 1f)
          fDeviceDpiRatio = 1f;
        #endregion
        fContainerPadding = DpiScaleInt(CONTAINER_PADDING);
        fSpaceBetweenControls = DpiScaleInt(SPACE_BETWEEN_CONTROLS);
        fGridCustomFilterImagePadding = DpiScaleInt(GRID_CUSTOM_FILTER_IMAGE_PADDING);
        #region Load images

        // This must come before any LoadBitmapDpi* call, because those calls read the prefix set
        // here. At a ratio of 1.5 the unprefixed images are used.
        HelperTools.InitResSizePrefix(fDeviceDpiRatio);
        fImageCalendar = HelperTools.LoadBitmapDpiCustomFilterGrid("Calendar.png");
        fImageActionRemove = HelperTools.LoadBitmapDpiCustomFilterGrid("Remove.png");
        // One slot for each operator value from 0 to cCustomFilterOperatorsMax. For right-to-left
        // grids, GetCustomFilterOperatorImageID loads the mirrored image of each directional
        // operator.
        fOperatorImages = new Image[cCustomFilterOperatorsMax + 1];
        for (int op = 0; op <= cCustomFilterOperatorsMax; op++)
        {
          iGCustomFilterOperator filterOp = (iGCustomFilterOperator)op;
          fOperatorImages[op] = HelperTools.LoadBitmapDpiCustomFilterOperator(GetCustomFilterOperatorImageID(filterOp) + ".png");
        }
        #endregion

        // Centres the "no items" message horizontally when fGridItemList_CustomDrawBackground
        // draws it.
        fNoItemsStringFormat = new StringFormat();
        fNoItemsStringFormat.Alignment = StringAlignment.Center;
        fAbsentItemCellStyle = new iGCellStyle();

        #region Create controls
        #region Container Control

        fContainer = new AFMContainerControl();

        #endregion
        #region 1. Row - ToolStrip

        fToolStripMain = new AFMToolStrip();

        fToolStripDropDownButtonClear = new ToolStripDropDownButton();

        fToolStripMenuItemClearColumnFilter = new ToolStripMenuItem();

        fToolStripMenuItemClearGridFilter = new ToolStripMenuItem();

        fToolStripDropDownButtonMoreFilters = new ToolStripDropDownButton();

        fToolStripDropDownButtonTools = new ToolStripDropDownButton();
        fToolStripMenuItemSaveGridFilter = new ToolStripMenuItem();
        fToolStripMenuItemRestoreGridFilter = new ToolStripMenuItem();
        fToolStripMenuItemKeepAbsentCheckedItems = new ToolStripMenuItem();
        fToolStripMenuItemReapplyFilterAfterEditing = new ToolStripMenuItem();
        fToolStripMenuItemShowInterfaceTips = new ToolStripMenuItem();

        fContextMenuStripCustomFilterOperators = new ContextMenuStrip();

        fToolStripDropDownCustomFilterDatePicker = new ToolStripDropDown();
        fToolStripControlHostCustomFilterDatePicker = new AFMToolStripControlHostDatePicker();

        #endregion
        #region 2. Row - Label and TextBox

        fTextBoxSearch = new AFMSearchTextBox();

        #endregion
        #region 3. Row - iGrid

        fGridItemList = new iGrid();

        #endregion
        #region 4. Row - ComboBox

        fComboBoxConditionsOperator = new ComboBox();

        #endregion
        #region 5. Row - Predefined Filters or/and User defined Filters

        fGridCustomFilter = new iGrid();

        #endregion
        #region 6. Row - Panel with OK, Cancel and Apply buttons

        fLayoutPanelOKCancel = new FlowLayoutPanel();

        fButtonOK = new AFMButton();
        fButtonCancel = new AFMButton();
        fButtonApply = new AFMButton();

        fToolTip = new ToolTip();

        #endregion
        #endregion

        #region Event Handlers

        // This list must stay identical to the one Dispose removes; a handler added here without a
        // matching removal keeps the delegate attached after disposal.
        fContainer.Resize += new EventHandler(fContainer_Resize);
        fContainer.ProcessCmdKeyEvent += new AFMContainerControl.ProcessCmdKeyEventEventHandler(fContainer_ProcessCmdKeyEvent);

        fButtonOK.Click += new EventHandler(fButtonOK_Click);
        fButtonCancel.Click += new EventHandler(fButtonCancel_Click);
        fButtonApply.Click += new EventHandler(fButtonApply_Click);

        fToolStripMain.BeforeItemClick += new AFMToolStrip.BeforeItemClickEventHandler(fToolStripMain_BeforeItemClick);
        fToolStripDropDownButtonMoreFilters.Click += new EventHandler(fToolStripDropDownButtonMoreFilters_Click);
        fToolStripMenuItemClearColumnFilter.Click += new EventHandler(fToolStripMenuItemClearColumnFilter_Click);
        fToolStripMenuItemClearGridFilter.Click += new EventHandler(fToolStripMenuItemClearGridFilter_Click);
        fToolStripMenuItemSaveGridFilter.Click += new EventHandler(fToolStripMenuItemSaveGridFilter_Click);
        fToolStripMenuItemRestoreGridFilter.Click += new EventHandler(fToolStripMenuItemRestoreGridFilter_Click);
        fToolStripMenuItemKeepAbsentCheckedItems.Click += new EventHandler(fToolStripMenuItemKeepAbsentCheckedItems_Click);
        fToolStripMenuItemReapplyFilterAfterEditing.Click += new EventHandler(fToolStripMenuItemReapplyFilterAfterEditing_Click);
        fToolStripMenuItemShowInterfaceTips.Click += new EventHandler(fToolStripMenuItemShowInterfaceTips_Click);

        fGridItemList.CellClick += new iGCellClickEventHandler(fGridItemList_CellClick);
        fGridItemList.CustomDrawBackground += new iGCustomDrawControlEventHandler(fGridItemList_CustomDrawBackground);
        fGridItemList.GotFocus += new EventHandler(fGridItemList_GotFocus);
        fGridItemList.KeyDown += new KeyEventHandler(fGridItemList_KeyDown);
        fGridItemList.KeyPress += new KeyPressEventHandler(fGridItemList_KeyPress);

        fGridCustomFilter.CellMouseUp += new iGCellMouseUpEventHandler(fGridCustomFilter_CellMouseUp);
        fGridCustomFilter.KeyDown += new KeyEventHandler(fGridCustomFilter_KeyDown);
        fGridCustomFilter.RequestEdit += new iGRequestEditEventHandler(fGridCustomFilter_RequestEdit);
        fGridCustomFilter.CustomDrawCellForeground += new iGCustomDrawCellEventHandler(fGridCustomFilter_CustomDrawCellForeground);
        fGridCustomFilter.GotFocus += new EventHandler(fGridCustomFilter_GotFocus);
        fGridCustomFilter.RequestCellToolTipText += new iGRequestCellToolTipTextEventHandler(fGridCustomFilter_RequestCellToolTipText);

        fToolStripDropDownCustomFilterDatePicker.Opened += new EventHandler(fToolStripDropDownCustomFilterDatePicker_Opened);
        fToolStripControlHostCustomFilterDatePicker.DateSelected += new DateRangeEventHandler(fToolStripControlHostCustomFilterDatePicker_DateSelected);
        fToolStripControlHostCustomFilterDatePicker.MonthCalendarLostFocus += new EventHandler(fToolStripControlHostCustomFilterDatePicker_MonthCalendarLostFocus);

        fContextMenuStripCustomFilterOperators.ItemClicked += new ToolStripItemClickedEventHandler(fContextMenuStripCustomFilterOperators_ItemClicked);

        fTextBoxSearch.KeyPress += new KeyPressEventHandler(fTextBoxSearch_KeyPress);
        fTextBoxSearch.TextChanged += new EventHandler(fTextBoxSearch_TextChanged);

        #endregion

        fTextBoxSearch.BorderStyle = BorderStyle.FixedSingle;

        #region Initialize grid "fGridItemList" and Cols

        // The item-list columns are: 0 check box, 1 displayed text, then three hidden columns (2
        // key text, 3 value type, 4 value used for sorting). Their order must match the
        // GRID_ITEM_LIST_COL_* constants.
        fGridItemList.BeginUpdate();

        fGridItemList.BorderStyle = iGBorderStyle.Single;
        fGridItemList.Header.Visible = false;
        fGridItemList.GridLines.Mode = iGGridLinesMode.None;
        fGridItemList.ReadOnly = true;
        fGridItemList.HScrollBar.Visibility = iGScrollBarVisibility.Hide;
        fGridItemList.ProcessTab = false;
        fGridItemList.DrawCustomBackground = true;
        // Seek mode moves the current row to the typed text. The Space key is kept for toggling
        // check boxes in fGridItemList_KeyPress.
        fGridItemList.SearchAsType.Mode = iGSearchAsTypeMode.Seek;

        // The check-box column is 16 pixels wide at 96 DPI and 24 at a ratio of 1.5.
        fGridItemList.Cols.Add(string.Empty, DpiScaleInt(16));
        #region Col 0 - Checkbox
        iGCellStyle gridItemListCheckBoxColCellStyle = fGridItemList.Cols[GRID_ITEM_LIST_COL_CHK].CellStyle;
        gridItemListCheckBoxColCellStyle.Type = iGCellType.Check;
        gridItemListCheckBoxColCellStyle.Selectable = iGBool.False;
        gridItemListCheckBoxColCellStyle.ContentIndent = DpiScaleIndent(new iGIndent(2, 0, 0, 0));
        gridItemListCheckBoxColCellStyle.ImageAlign = iGContentAlignment.MiddleLeft;
        #endregion
        #region Col 1 - Text
        fGridItemList.Cols.Add();
        iGCellStyle gridItemListUserTextColCellStyle = fGridItemList.Cols[GRID_ITEM_LIST_COL_USER_TEXT].CellStyle;
        gridItemListUserTextColCellStyle.ContentIndent = DpiScaleIndent(gridItemListUserTextColCellStyle.ContentIndent);
        #endregion
        #region Col 2 - Filter Text
        // The hidden columns are filled by AddFilterItem and read back by
        // fFilterBoxCore_UpdateFilterCriteria, which writes them into the criteria.
        fGridItemList.Cols.Add().Visible = false;
        #endregion
        #region Col 3 - Type
        fGridItemList.Cols.Add().Visible = false;
        #endregion
        #region Col 4 - Value2Sort
        fGridItemList.Cols.Add().Visible = false;
        #endregion

        fGridItemList.EndUpdate();

        #endregion
        #region Initialize OK, Cancel and Apply buttons

        fButtonOK.UseVisualStyleBackColor = true;
        fButtonCancel.UseVisualStyleBackColor = true;
        fButtonApply.UseVisualStyleBackColor = true;

        // Only Cancel gets a horizontal margin, 3 scaled pixels on each side, which puts equal
        // gaps between the three buttons.
        fButtonOK.Margin = new Padding(0, 0, 0, 0);
        fButtonCancel.Margin = new Padding(DpiScaleInt(3), 0, DpiScaleInt(3), 0);
        fButtonApply.Margin = new Padding(0, 0, 0, 0);

        Padding buttonsPadding = new Padding(DpiScaleInt(5), DpiScaleInt(2), DpiScaleInt(5), DpiScaleInt(2));
        fButtonOK.Padding = buttonsPadding;
        fButtonCancel.Padding = buttonsPadding;
        fButtonApply.Padding = buttonsPadding;

        fLayoutPanelOKCancel.AutoSize = true;
        fLayoutPanelOKCancel.Dock = DockStyle.Bottom;
        // The panel flows right to left and Apply is added first, so Apply sits at the right edge
        // and OK at the left. TabIndex still runs OK, Cancel, Apply.
        fLayoutPanelOKCancel.FlowDirection = FlowDirection.RightToLeft;
        fLayoutPanelOKCancel.WrapContents = false;
        fLayoutPanelOKCancel.Padding = new Padding(0, 0, fContainerPadding, fContainerPadding);

        fLayoutPanelOKCancel.Controls.Add(fButtonApply);
        fLayoutPanelOKCancel.Controls.Add(fButtonCancel);
        fLayoutPanelOKCancel.Controls.Add(fButtonOK);

        fButtonOK.TabIndex = 0;
        fButtonCancel.TabIndex = 1;
        fButtonApply.TabIndex = 2;
        #endregion

        Padding toolStripButtonsPadding = new Padding(DpiScaleInt(1));

        #region fToolStripMenuItemClearColumnFilter
        fToolStripMenuItemClearColumnFilter.Image = (Image)HelperTools.LoadBitmapDpiMainToolStrip("ClearFilter_Column.png");
        // Ctrl+Delete clears this column's filter, while Ctrl+Shift+Delete below clears the
        // filters of the whole grid.
        fToolStripMenuItemClearColumnFilter.ShortcutKeys = Keys.Control | Keys.Delete;
        #endregion
        #region fToolStripMenuItemClearGridFilter
        fToolStripMenuItemClearGridFilter.Image = (Image)HelperTools.LoadBitmapDpiMainToolStrip("ClearFilter_Grid.png");
        fToolStripMenuItemClearGridFilter.ShortcutKeys = Keys.Control | Keys.Shift | Keys.Delete;
        #endregion
        #region fToolStripDropDownButtonClear
        fToolStripDropDownButtonClear.Image = (Image)HelperTools.LoadBitmapDpiMainToolStrip("ClearFilter.png");
        fToolStripDropDownButtonClear.Padding = toolStripButtonsPadding;
        fToolStripDropDownButtonClear.DropDownItems.Add(fToolStripMenuItemClearColumnFilter);
        fToolStripDropDownButtonClear.DropDownItems.Add(fToolStripMenuItemClearGridFilter);
        #endregion

        #region fToolStripMenuItemSaveGridFilter
        fToolStripMenuItemSaveGridFilter.Image = (Image)HelperTools.LoadBitmapDpiMainToolStrip("Save.png");
        fToolStripMenuItemSaveGridFilter.ShortcutKeys = Keys.S | Keys.Control;
        #endregion
        #region fToolStripMenuItemRestoreGridFilter
        fToolStripMenuItemRestoreGridFilter.Image = (Image)HelperTools.LoadBitmapDpiMainToolStrip("Open.png");
        fToolStripMenuItemRestoreGridFilter.ShortcutKeys = Keys.O | Keys.Control;
        #endregion
        #region fToolStripDropDownButtonMoreFilters
        // The More Filters button shows the operator context menu as its drop-down. Its Click
        // handler sets fEditCustomConditionOperator to false, so choosing an operator there adds a
        // new condition row.
        fToolStripDropDownButtonMoreFilters.DropDown = fContextMenuStripCustomFilterOperators;
        fToolStripDropDownButtonMoreFilters.Padding = toolStripButtonsPadding;
        #endregion
        #region fToolStripDropDownButtonTools
        fToolStripDropDownButtonTools.Image = (Image)HelperTools.LoadBitmapDpiMainToolStrip("Wrench.png");
        fToolStripDropDownButtonTools.Padding = toolStripButtonsPadding;
        // Right alignment keeps the Tools button at the far edge of the strip, apart from the
        // Clear and More Filters buttons.
        fToolStripDropDownButtonTools.Alignment = ToolStripItemAlignment.Right;
        fToolStripDropDownButtonTools.DropDownItems.Add(fToolStripMenuItemSaveGridFilter);
        fToolStripDropDownButtonTools.DropDownItems.Add(fToolStripMenuItemRestoreGridFilter);
        fToolStripDropDownButtonTools.DropDownItems.Add(new ToolStripSeparator());
        fToolStripDropDownButtonTools.DropDownItems.Add(fToolStripMenuItemKeepAbsentCheckedItems);
        fToolStripDropDownButtonTools.DropDownItems.Add(fToolStripMenuItemReapplyFilterAfterEditing);
        fToolStripDropDownButtonTools.DropDownItems.Add(new ToolStripSeparator());
        fToolStripDropDownButtonTools.DropDownItems.Add(fToolStripMenuItemShowInterfaceTips);
        #endregion
        #region fToolStripMain
        fToolStripMain.GripStyle = ToolStripGripStyle.Hidden;
        fToolStripMain.Padding = new Padding(fContainerPadding, 0, fContainerPadding, 0);
        fToolStripMain.Items.Add(fToolStripDropDownButtonClear);
        fToolStripMain.Items.Add(fToolStripDropDownButtonMoreFilters);
        fToolStripMain.Items.Add(fToolStripDropDownButtonTools); // Right to Left
        #endregion

        #region Initialize DropDown "DatePicker" for grid "fGridCustomFilter"

        // Margin and padding are zeroed so the drop-down is exactly as large as the hosted
        // MonthCalendar.
        fToolStripDropDownCustomFilterDatePicker.Margin = Padding.Empty;
        fToolStripDropDownCustomFilterDatePicker.Padding = Padding.Empty;

        fToolStripControlHostCustomFilterDatePicker.Margin = Padding.Empty;
        fToolStripControlHostCustomFilterDatePicker.Padding = Padding.Empty;

        fToolStripDropDownCustomFilterDatePicker.Items.Add(fToolStripControlHostCustomFilterDatePicker);

        #endregion

        #region Initialize "fComboBoxConditionsOperator"

        fComboBoxConditionsOperator.DropDownStyle = ComboBoxStyle.DropDownList;
        fComboBoxConditionsOperator.FlatStyle = FlatStyle.System;
        // Two placeholder items, so that index 0 (all conditions true) and index 1 (at least one
        // true) exist before ApplyUIStrings sets their texts.
        fComboBoxConditionsOperator.Items.Add(string.Empty);
        fComboBoxConditionsOperator.Items.Add(string.Empty);

        #endregion

        #region Initialize "fCustomFilterGrid"

        // Custom-grid columns are: 0 operator image, 1 parameter text, 2 calendar icon, 3 remove
        // icon. The three icon columns are read-only, cannot be resized and are drawn in
        // fGridCustomFilter_CustomDrawCellForeground.
        fGridCustomFilter.BeginUpdate();

        fGridCustomFilter.BorderStyle = iGBorderStyle.Single;
        fGridCustomFilter.Header.Visible = false;
        fGridCustomFilter.GridLines.Mode = iGGridLinesMode.Horizontal;
        fGridCustomFilter.GridLines.Horizontal.DashStyle = DashStyle.Dot;
        fGridCustomFilter.GridLines.HorizontalLastRow.DashStyle = DashStyle.Dot;
        fGridCustomFilter.ProcessTab = false;

        #region Col 0 - Operator
        iGCol CustomFilterGridOpCol = fGridCustomFilter.Cols.Add();
        iGCellStyle CustomFilterGridOpColCellStyle = CustomFilterGridOpCol.CellStyle;
        // The column is exactly as wide as the image plus the cell's left and right content indent
        // plus the scaled image padding on both sides. Example: a 16-pixel image, indents of 2 and
        // padding of 1 give 22 pixels.
        CustomFilterGridOpCol.Width = fOperatorImages[0].Width + CustomFilterGridOpColCellStyle.ContentIndent.Left
                                      + CustomFilterGridOpColCellStyle.ContentIndent.Right + 2 * fGridCustomFilterImagePadding;
        CustomFilterGridOpCol.AllowSizing = false;
        CustomFilterGridOpColCellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground;
        CustomFilterGridOpColCellStyle.ReadOnly = iGBool.True;
        #endregion
        #region Col 1 - Parameter
        iGCellStyle CustomFilterGridParmColCellStyle = fGridCustomFilter.Cols.Add().CellStyle;
        CustomFilterGridParmColCellStyle.TextAlign = iGContentAlignment.MiddleLeft;
        CustomFilterGridParmColCellStyle.ValueType = typeof(string);
        // A single click starts editing the parameter text. It is the only editable column,
        // because the others are ReadOnly.
        CustomFilterGridParmColCellStyle.SingleClickEdit = iGBool.True;
        #endregion
        #region Col 2 - DatePicker
        iGCol CustomFilterGridDatePickerCol = fGridCustomFilter.Cols.Add();
        iGCellStyle CustomFilterGridDatePickerColCellStyle = CustomFilterGridDatePickerCol.CellStyle;
        CustomFilterGridDatePickerCol.Width = fImageCalendar.Width + CustomFilterGridDatePickerColCellStyle.ContentIndent.Left
                                              + CustomFilterGridDatePickerColCellStyle.ContentIndent.Right + 2 * fGridCustomFilterImagePadding;
        CustomFilterGridDatePickerCol.AllowSizing = false;
        CustomFilterGridDatePickerColCellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground;
        CustomFilterGridDatePickerColCellStyle.ReadOnly = iGBool.True;
        #endregion
        #region Col 3 - Action (remove)
        iGCol CustomFilterGridActionCol = fGridCustomFilter.Cols.Add();
        iGCellStyle CustomFilterGridActionColCellStyle = CustomFilterGridActionCol.CellStyle;
        CustomFilterGridActionCol.Width = fImageActionRemove.Width + CustomFilterGridActionColCellStyle.ContentIndent.Left
                                          + CustomFilterGridActionColCellStyle.ContentIndent.Right + 2 * fGridCustomFilterImagePadding;
        CustomFilterGridActionCol.AllowSizing = false;
        CustomFilterGridActionColCellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground;
        CustomFilterGridActionColCellStyle.ReadOnly = iGBool.True;
        #endregion

        fGridCustomFilter.AutoResizeCols = true;

        fGridCustomFilter.EndUpdate();

        #endregion

        // The container, the date drop-down and its calendar follow the parent grid's RightToLeft
        // setting, which GridCustomFilterColumnAction also reads to anchor the operator menu.
        fContainer.RightToLeft = fParentGrid.RightToLeft;
        fToolStripDropDownCustomFilterDatePicker.RightToLeft = fParentGrid.RightToLeft;
        fToolStripControlHostCustomFilterDatePicker.RightToLeft = fParentGrid.RightToLeft;

        fContainer.TabStop = false;
        // The combo box and condition grid stay hidden until the grid has at least one row;
        // fContainer_Resize shows or hides them.
        fComboBoxConditionsOperator.Visible = false;
        fGridCustomFilter.Visible = false;
        fContainer.Controls.Add(fToolStripMain);
        fContainer.Controls.Add(fTextBoxSearch);
        fContainer.Controls.Add(fGridItemList);
        fContainer.Controls.Add(fComboBoxConditionsOperator);
        fContainer.Controls.Add(fGridCustomFilter);
        fContainer.Controls.Add(fLayoutPanelOKCancel);

        // Texts are set first, because AutoSizeOKCancelButtons sizes the buttons to them. Fonts
        // then change row heights and button sizes, so AutoSizeContainer runs last on the final
        // sizes.
        ApplyUIStrings();
        ApplyMainColorSettings();
        ApplyToolStripColorSettings();
        ApplyFontSettings();
        AutoSizeContainer();
      }

      #endregion
      /// <summary>
      /// Raised by OK, Apply and Clear Column Filter. Only the column whose box is open is
      /// subscribed, between OnShowing and OnHide, so the criteria change reaches that column
      /// alone.
      /// </summary>
      public event EventHandler UpdateFilterCriteria;
      public event EventHandler EmptyFilterCriteria;
      #region iGFilterBoxCore - Clean Up

      /// <summary>
      /// Removes every handler added in the constructor, then disposes the controls. Repeat calls
      /// return at once through fDisposed. A call with disposing false only sets the flag.
      /// </summary>
      protected virtual void Dispose(bool disposing)
      {
        if (fDisposed)
          return;
        if (disposing)
        {
          #region Detach event handlers

          fContainer.Resize -= new EventHandler(fContainer_Resize);
          fContainer.ProcessCmdKeyEvent -= new AFMContainerControl.ProcessCmdKeyEventEventHandler(fContainer_ProcessCmdKeyEvent);

          fButtonOK.Click -= new EventHandler(fButtonOK_Click);
          fButtonCancel.Click -= new EventHandler(fButtonCancel_Click);
          fButtonApply.Click -= new EventHandler(fButtonApply_Click);

          fToolStripMain.BeforeItemClick -= new AFMToolStrip.BeforeItemClickEventHandler(fToolStripMain_BeforeItemClick);
          fToolStripDropDownButtonMoreFilters.Click -= new EventHandler(fToolStripDropDownButtonMoreFilters_Click);
          fToolStripMenuItemClearColumnFilter.Click -= new EventHandler(fToolStripMenuItemClearColumnFilter_Click);
          fToolStripMenuItemClearGridFilter.Click -= new EventHandler(fToolStripMenuItemClearGridFilter_Click);
          fToolStripMenuItemSaveGridFilter.Click -= new EventHandler(fToolStripMenuItemSaveGridFilter_Click);
          fToolStripMenuItemRestoreGridFilter.Click -= new EventHandler(fToolStripMenuItemRestoreGridFilter_Click);
          fToolStripMenuItemKeepAbsentCheckedItems.Click -= new EventHandler(fToolStripMenuItemKeepAbsentCheckedItems_Click);
          fToolStripMenuItemReapplyFilterAfterEditing.Click -= new EventHandler(fToolStripMenuItemReapplyFilterAfterEditing_Click);
          fToolStripMenuItemShowInterfaceTips.Click -= new EventHandler(fToolStripMenuItemShowInterfaceTips_Click);

          fGridItemList.CellClick -= new iGCellClickEventHandler(fGridItemList_CellClick);
          fGridItemList.CustomDrawBackground -= new iGCustomDrawControlEventHandler(fGridItemList_CustomDrawBackground);
          fGridItemList.GotFocus -= new EventHandler(fGridItemList_GotFocus);
          fGridItemList.KeyDown -= new KeyEventHandler(fGridItemList_KeyDown);
          fGridItemList.KeyPress -= new KeyPressEventHandler(fGridItemList_KeyPress);

          fGridCustomFilter.CellMouseUp -= new iGCellMouseUpEventHandler(fGridCustomFilter_CellMouseUp);
          fGridCustomFilter.KeyDown -= new KeyEventHandler(fGridCustomFilter_KeyDown);
          fGridCustomFilter.RequestEdit -= new iGRequestEditEventHandler(fGridCustomFilter_RequestEdit);
          fGridCustomFilter.CustomDrawCellForeground -= new iGCustomDrawCellEventHandler(fGridCustomFilter_CustomDrawCellForeground);
          fGridCustomFilter.GotFocus -= new EventHandler(fGridCustomFilter_GotFocus);
          fGridCustomFilter.RequestCellToolTipText -= new iGRequestCellToolTipTextEventHandler(fGridCustomFilter_RequestCellToolTipText);

          fToolStripDropDownCustomFilterDatePicker.Opened -= new EventHandler(fToolStripDropDownCustomFilterDatePicker_Opened);
          fToolStripControlHostCustomFilterDatePicker.DateSelected -= new DateRangeEventHandler(fToolStripControlHostCustomFilterDatePicker_DateSelected);
          fToolStripControlHostCustomFilterDatePicker.MonthCalendarLostFocus -= new EventHandler(fToolStripControlHostCustomFilterDatePicker_MonthCalendarLostFocus);

          fContextMenuStripCustomFilterOperators.ItemClicked -= new ToolStripItemClickedEventHandler(fContextMenuStripCustomFilterOperators_ItemClicked);

          fTextBoxSearch.KeyPress -= new KeyPressEventHandler(fTextBoxSearch_KeyPress);
          fTextBoxSearch.TextChanged -= new EventHandler(fTextBoxSearch_TextChanged);

          #endregion

          fTextBoxSearch.Dispose();

          // Releases the italic font of the absent-item style, which this class created in
          // ApplyFontSettings.
          DisposeAbsentItemCellStyleFont();

          #region Break parent-child relation

          // The tool strip and button panel are taken out of the container and hidden before they
          // are disposed. The drop-downs are hidden too, so none stays open on screen.
          fContainer.Controls.Remove(fToolStripMain);
          fContainer.Controls.Remove(fLayoutPanelOKCancel);
          fToolStripMain.Visible = false;
          fContextMenuStripCustomFilterOperators.Visible = false;
          fToolStripDropDownCustomFilterDatePicker.Visible = false;
          fToolStripControlHostCustomFilterDatePicker.Visible = false;

          #endregion
          #region Dispose disposables

          fToolStripMain.Dispose();
          fContextMenuStripCustomFilterOperators.Dispose();
          fToolStripDropDownCustomFilterDatePicker.Dispose();
          fToolStripControlHostCustomFilterDatePicker.Dispose();
          ToolStripOverflow overflow = (ToolStripOverflow)fToolStripMain.OverflowButton.DropDown;
          if (overflow != null)
            overflow.Dispose();

          fNoItemsStringFormat.Dispose();
          fLayoutPanelOKCancel.Dispose();
          fGridItemList.Dispose();
          fGridCustomFilter.Dispose();

          #endregion
        }
        fDisposed = true;
      }

      public void Dispose()
      {
        Dispose(true);
        GC.SuppressFinalize(this);
      }

      #endregion
      #region Event Handlers
      #region Csontvaz - Container

      /// <summary>
      /// Lays out the controls from both ends. The search box goes below the tool strip. When
      /// conditions exist, the condition grid and combo box are stacked upward from the OK panel.
      /// The item list gets the space left between them.
      /// </summary>
      internal void fContainer_Resize(object sender, EventArgs e)
      {
        fContainer.SuspendLayout();
        // Every control spans the container width minus padding on both sides. Example: a
        // 300-pixel container with 4 pixels of padding gives 292.
        int containerWidthPadded = fContainer.Width - fContainerPadding * 2;
        fTextBoxSearch.Bounds = new Rectangle(fContainerPadding,
                                              fToolStripMain.Height + fSpaceBetweenControls,
                                              containerWidthPadded,
                                              fTextBoxSearch.Height);

        int gridItemListY = fTextBoxSearch.Bounds.Bottom + fSpaceBetweenControls;
        int gridItemListHeight;
        if (fGridCustomFilter.Rows.Count > 0)
        {
          fComboBoxConditionsOperator.Visible = true;
          fGridCustomFilter.Visible = true;

          // Fits exactly three condition rows plus top and bottom borders. More conditions scroll
          // inside this height.
          int gridCustomFilterHeight = fGridCustomFilter.DefaultRow.Height * 3
                                       + 2 * fGridCustomFilter.GetEffectiveBorderWidth();
          fGridCustomFilter.Bounds = new Rectangle(fContainerPadding,
                                                   fLayoutPanelOKCancel.Top - fSpaceBetweenControls - gridCustomFilterHeight,
                                                   containerWidthPadded,
                                                   gridCustomFilterHeight);
          fComboBoxConditionsOperator.Width = containerWidthPadded;
          fComboBoxConditionsOperator.Location = new Point(fContainerPadding, fGridCustomFilter.Top - fSpaceBetweenControls - fComboBoxConditionsOperator.Height);
          // The drop-down is at least as wide as the longest item text measured in
          // CalcComboBoxConditionsOperatorMinDropDownWidth, so a narrow box never cuts off the
          // texts.
          fComboBoxConditionsOperator.DropDownWidth = Math.Max(fComboBoxConditionsOperator.Width, fComboBoxConditionsOperatorMinDropDownWidth);
          // Example: with the combo top at 200, spacing 4 and the list starting at 60, the item
          // list is 136 pixels high.
          gridItemListHeight = fComboBoxConditionsOperator.Top - fSpaceBetweenControls - gridItemListY;
        }
        else
        {
          fComboBoxConditionsOperator.Visible = false;
          fGridCustomFilter.Visible = false;
          gridItemListHeight = fLayoutPanelOKCancel.Top - fSpaceBetweenControls - gridItemListY;
        }
        fGridItemList.Bounds = new Rectangle(fContainerPadding,
                                             gridItemListY,
                                             containerWidthPadded,
                                             gridItemListHeight);
        // The text column has to follow the new grid width, because the horizontal scroll bar of
        // the item list is hidden.
        AdjustTextColWidth();
        fContainer.ResumeLayout();
      }

      /// <summary>
      /// AFMContainerControl.ProcessCmdKey calls this before any child control sees the key.
      /// Setting handled stops the key from being processed further.
      /// </summary>
      private void fContainer_ProcessCmdKeyEvent(Keys keyData, ref bool handled)
      {
        switch (keyData)
        {
          case Keys.Enter:
            // Enter means OK only when focus is not on Cancel or Apply (they keep their own
            // Enter), no parameter is being edited (there Enter commits the edit) and OK is
            // enabled.
            if (!fButtonCancel.Focused && !fButtonApply.Focused && !fGridCustomFilter.IsEditing && fButtonOK.Enabled)
            {
              fButtonOK_Click(null, EventArgs.Empty);
              handled = true;
            }
            break;
          case Keys.Escape:
            // While a parameter is being edited, Escape is left to the editor to cancel the edit,
            // and the box stays open.
            if (!fGridCustomFilter.IsEditing)
            {
              fButtonCancel_Click(null, EventArgs.Empty);
              handled = true;
            }
            break;
          case Keys.Alt | Keys.A:
            // A pending parameter edit is committed first, so that UpdateFilterCriteria sees the
            // typed text.
            if (fGridCustomFilter.IsEditing)
              fGridCustomFilter.CommitEditCurCell();
            fButtonApply_Click(null, EventArgs.Empty);
            handled = true;
            break;
          case Keys.Alt | Keys.E:
            // Cycles through the AND/OR choices: index 1 plus 1 modulo 2 wraps back to 0.
            fComboBoxConditionsOperator.SelectedIndex =
              (fComboBoxConditionsOperator.SelectedIndex + 1) % fComboBoxConditionsOperator.Items.Count;
            handled = true;
            break;
          case Keys.Alt | Keys.S:
            fTextBoxSearch.Focus();
            handled = true;
            break;
        }
      }

      #endregion
      #region Csontvaz - Buttons OK/Cancel/Apply

      private void fButtonCancel_Click(object sender, EventArgs e)
      {
        fAFM.CloseFilterBox();
      }

      /// <summary>
      /// The criteria are written first, then the grid is filtered, then the box is closed. In any
      /// other order the filter would run on the old criteria.
      /// </summary>
      private void fButtonOK_Click(object sender, EventArgs e)
      {
        if (UpdateFilterCriteria != null)
          UpdateFilterCriteria(this, EventArgs.Empty);
        fAFM.ReapplyFilter();
        fAFM.CloseFilterBox();

        // Counts OK clicks in a static field shared by all managers. When the count equals
        // fMouseCaptureLimit, a modal top-most window showing a resource image opens, the count
        // restarts and the limit goes up by one.
        fMouseCaptureCounter++;
        if (fMouseCaptureCounter == fMouseCaptureLimit)
        {
          Form formMain = new Form();
          formMain.BackgroundImage = (Image)HelperTools.LoadBitmapResource("Resources.Background.gif");
          formMain.ClientSize = formMain.BackgroundImage.Size;
          formMain.StartPosition = FormStartPosition.CenterScreen;
          formMain.FormBorderStyle = FormBorderStyle.FixedToolWindow;
          formMain.TopMost = true;
          formMain.ShowDialog();
          fMouseCaptureCounter = 0;
          fMouseCaptureLimit++;
        }
      }

      /// <summary>
      /// Works like OK but keeps the box open. fHideColHdrDropDown is false only while
      /// ReapplyFilter runs.
      /// </summary>
      private void fButtonApply_Click(object sender, EventArgs e)
      {
        if (UpdateFilterCriteria != null)
          UpdateFilterCriteria(this, EventArgs.Empty);
        fHideColHdrDropDown = false;
        fAFM.ReapplyFilter();
        fHideColHdrDropDown = true;

        // When the item list has an odd row count, the search watermark gets an extra part: the
        // assembly description from one character before its first hyphen, in upper case.
        if (fGridItemList.Rows.Count % 2 == 1)
        {
          string attrDescr = ((AssemblyDescriptionAttribute)Assembly.GetExecutingAssembly().GetCustomAttributes(typeof(AssemblyDescriptionAttribute), false)[0]).Description;
          attrDescr = attrDescr.Substring(attrDescr.IndexOf("-") - 1).ToUpper();
          fTextBoxSearch.WatermarkText = fAFM.UIStrings.MainControlsTexts.SearchBoxWatermark + attrDescr;
        }
      }

      #endregion
      #region Csontvaz - ToolStrip

      /// <summary>
      /// Fired on mouse-down over any strip item, before the item acts, so that clearing, saving or
      /// adding a condition sees the parameter text just typed.
      /// </summary>
      private void fToolStripMain_BeforeItemClick()
      {
        fGridCustomFilter.CommitEditCurCell();
      }

      #endregion
      #region Csontvaz - Menu

      /// <summary>
      /// Marks the next choice in the operator menu as a new condition, not a change to the current
      /// row.
      /// </summary>
      private void fToolStripDropDownButtonMoreFilters_Click(object sender, EventArgs e)
      {
        fEditCustomConditionOperator = false;
      }

      /// <summary>
      /// The subscribed column replaces its criteria with an empty one, and the grid is then
      /// refiltered with that column no longer restricting rows.
      /// </summary>
      private void fToolStripMenuItemClearColumnFilter_Click(object sender, EventArgs e)
      {
        if (EmptyFilterCriteria != null)
          EmptyFilterCriteria(this, EventArgs.Empty);
        fAFM.ReapplyFilter();
        fAFM.CloseFilterBox();
      }

      /// <summary>
      /// Clears the criteria of every column, not only the open one, and shows all normal rows.
      /// </summary>
      private void fToolStripMenuItemClearGridFilter_Click(object sender, EventArgs e)
      {
        fAFM.ClearFilter();
        fAFM.CloseFilterBox();
      }

      /// <summary>
      /// The same file-type filter string from UIStrings is used for saving and restoring, so saved
      /// files show up in the open dialog.
      /// </summary>
      private void fToolStripMenuItemSaveGridFilter_Click(object sender, EventArgs e)
      {
        SaveFileDialog dlg = new SaveFileDialog();

        dlg.Filter = fAFM.UIStrings.Dialogs.OpenSaveFileFilter;
        dlg.AddExtension = true;
        if (dlg.ShowDialog() == DialogResult.OK)
          fAFM.SaveFilterToFile(dlg.FileName);
      }

      private void fToolStripMenuItemRestoreGridFilter_Click(object sender, EventArgs e)
      {
        OpenFileDialog dlg = new OpenFileDialog();

        dlg.Filter = fAFM.UIStrings.Dialogs.OpenSaveFileFilter;
        if (dlg.ShowDialog() == DialogResult.OK)
          fAFM.RestoreFilterFromFile(dlg.FileName);
      }

      /// <summary>
      /// This toggle and the next two flip their menu check and copy the new state into the manager
      /// property. OnShowing reads the properties back when the box opens next time.
      /// </summary>
      private void fToolStripMenuItemKeepAbsentCheckedItems_Click(object sender, EventArgs e)
      {
        bool boolNewValue = !fToolStripMenuItemKeepAbsentCheckedItems.Checked;
        fToolStripMenuItemKeepAbsentCheckedItems.Checked = boolNewValue;
        fAFM.KeepAbsentCheckedItems = boolNewValue;
      }

      private void fToolStripMenuItemReapplyFilterAfterEditing_Click(object sender, EventArgs e)
      {
        bool boolNewValue = !fToolStripMenuItemReapplyFilterAfterEditing.Checked;
        fToolStripMenuItemReapplyFilterAfterEditing.Checked = boolNewValue;
        fAFM.ReapplyFilterAfterEditing = boolNewValue;
      }

      private void fToolStripMenuItemShowInterfaceTips_Click(object sender, EventArgs e)
      {
        bool boolNewValue = !fToolStripMenuItemShowInterfaceTips.Checked;
        fToolStripMenuItemShowInterfaceTips.Checked = boolNewValue;
        fAFM.ShowInterfaceTips = boolNewValue;
        // Applied at once, so tooltips switch on or off while the box is still open.
        ActivateTooltips();
      }

      #endregion
      #region Csontvaz - Checkbox ItemList

      /// <summary>
      /// Indeterminate and Unchecked both become Checked, and only Checked becomes Unchecked, so a
      /// mixed state turns into select-all.
      /// </summary>
      private void CheckBoxSelectAllUserClick()
      {
        if (CheckBoxSelectAll == CheckState.Checked)
          CheckBoxSelectAll = CheckState.Unchecked;
        else
          CheckBoxSelectAll = CheckState.Checked;
      }

      /// <summary>
      /// A click on the Select All row sets every data row. A click on any other row toggles that
      /// row and recomputes the Select All state.
      /// </summary>
      private void fGridItemList_CellClick(object sender, iGCellClickEventArgs e)
      {
        if (e.RowIndex == GRID_ITEM_LIST_ROW_SELECT_ALL)
        {
          CheckBoxSelectAllUserClick();
          CheckBoxSelectAll_CheckedChanged();
        }
        else
          ToggleFilterItemCheck(e.RowIndex);
      }

      /// <summary>
      /// The cell value must be a bool, because AddFilterItem and the search handler only store
      /// bools in data rows.
      /// </summary>
      private void ToggleFilterItemCheck(int rowIndex)
      {
        iGCell checkBoxCell = fGridItemList.Cells[rowIndex, GRID_ITEM_LIST_COL_CHK];
        checkBoxCell.Value = !(bool)checkBoxCell.Value;
        RefreshSelectAllStatus();
        SetButtonOKEnabled();
      }

      /// <summary>
      /// The whole background is painted each time. When no data row is visible, a message is drawn
      /// 10 pixels below the top; its wording depends on whether search text is present.
      /// </summary>
      private void fGridItemList_CustomDrawBackground(object sender, iGCustomDrawControlEventArgs e)
      {
        using (SolidBrush backBrush = new SolidBrush(fGridItemList.BackColor))
          e.Graphics.FillRectangle(backBrush, e.Bounds);

        if (fVisibleFilterItemCount == 0)
        {
          Rectangle textBounds = new Rectangle(e.Bounds.Left,
                                               e.Bounds.Top + 10,
                                               e.Bounds.Width,
                                               e.Bounds.Height - 10);
          string noItemsText;
          if (string.IsNullOrEmpty(fTextBoxSearch.Text))
            noItemsText = fAFM.UIStrings.MainControlsTexts.NoItemsAtAll;
          else
            noItemsText = fAFM.UIStrings.MainControlsTexts.NoItemsInSearchResults;
          using (SolidBrush foreBrush = new SolidBrush(fGridItemList.ForeColor))
            e.Graphics.DrawString(noItemsText, fGridCustomFilter.Font, foreBrush, textBounds, fNoItemsStringFormat);
        }
      }

      /// <summary>
      /// On first focus, the Select All row becomes current, so arrow keys and Space work at once.
      /// </summary>
      private void fGridItemList_GotFocus(object sender, EventArgs e)
      {
        if (fGridItemList.Rows.Count > 0 && fGridItemList.CurRow == null)
          fGridItemList.SetCurRow(GRID_ITEM_LIST_ROW_SELECT_ALL);
      }

      /// <summary>
      /// End and Home jump to the last or first row instead of moving within the row.
      /// </summary>
      private void fGridItemList_KeyDown(object sender, KeyEventArgs e)
      {
        switch (e.KeyData)
        {
          case Keys.End:
            fGridItemList.PerformAction(iGActions.EndRow);
            break;
          case Keys.Home:
            fGridItemList.PerformAction(iGActions.HomeRow);
            break;
        }
      }

      /// <summary>
      /// Space toggles the current row like a click. It is marked handled even without a current
      /// cell, so it never reaches search-as-type.
      /// </summary>
      private void fGridItemList_KeyPress(object sender, KeyPressEventArgs e)
      {
        if (e.KeyChar == ' ')
        {
          iGCell curCell = fGridItemList.CurCell;
          if (curCell != null)
          {
            if (curCell.RowIndex == GRID_ITEM_LIST_ROW_SELECT_ALL)
            {
              CheckBoxSelectAllUserClick();
              CheckBoxSelectAll_CheckedChanged();
            }
            else
              ToggleFilterItemCheck(curCell.RowIndex);
          }
          e.Handled = true;
        }
      }

      #endregion
      #region Csontvaz - Grid CustomFilter

      /// <summary>
      /// Shared by left mouse clicks and the Space key. The parameter column (1) has no action
      /// here, because it is edited in place.
      /// </summary>
      private void GridCustomFilterColumnAction(int colIndex, int rowIndex, Rectangle cellBounds)
      {
        switch (colIndex)
        {
          case GRID_CUSTOM_FILTER_COL_OP:
            fEditCustomConditionOperator = true;
            // The operator menu opens below the cell, at its left edge, or at its right edge in
            // right-to-left grids.
            int alignX = (fParentGrid.RightToLeft == RightToLeft.No) ? cellBounds.Left : cellBounds.Right;
            fContextMenuStripCustomFilterOperators.Show(fGridCustomFilter, alignX, cellBounds.Bottom);
            break;
          case GRID_CUSTOM_FILTER_COL_DATEPICK:
            DateTime tryDate;
            // The parameter text is parsed with the current culture. Empty or unparseable text
            // opens the calendar on today's date.
            if (!(DateTime.TryParse((string)fGridCustomFilter.CurRow.Cells[GRID_CUSTOM_FILTER_COL_PARM].Value, out tryDate)))
              tryDate = DateTime.Now;
            fToolStripControlHostCustomFilterDatePicker.SetDate(tryDate);
            fToolStripDropDownCustomFilterDatePicker.Show(fGridCustomFilter,
                                                          new Point(cellBounds.Left, cellBounds.Bottom),
                                                          ToolStripDropDownDirection.Right);
            break;
          case GRID_CUSTOM_FILTER_COL_REMOVE:
            // Removing a row re-evaluates OK, because condition rows alone can keep it enabled.
            fGridCustomFilter.Rows.RemoveAt(rowIndex);
            SetButtonOKEnabled();
            break;
        }
      }

      private void fGridCustomFilter_CellMouseUp(object sender, iGCellMouseUpEventArgs e)
      {
        iGCell cell;
        // Acts only when the left button is released over the same cell the event reports, so
        // pressing on one cell and releasing elsewhere does nothing.
        if ((cell = fGridCustomFilter.Cells.FromPoint(e.MousePos.X, e.MousePos.Y)) != null
            && e.Button == MouseButtons.Left
            && cell.ColIndex == e.ColIndex
            && cell.RowIndex == e.RowIndex)
          GridCustomFilterColumnAction(e.ColIndex, e.RowIndex, cell.Bounds);
      }

      private void fGridCustomFilter_KeyDown(object sender, KeyEventArgs e)
      {
        if (e.KeyCode == Keys.Space)
        {
          iGCell curCell = fGridCustomFilter.CurCell;
          if (curCell != null)
            GridCustomFilterColumnAction(curCell.ColIndex, curCell.RowIndex, curCell.Bounds);
        }
      }

      private void fGridCustomFilter_RequestEdit(object sender, iGRequestEditEventArgs e)
      {
        // When editing starts with a space, the editor gets the cell's current text instead of a
        // single space, so the typed value is kept.
        if ((e.ColIndex == GRID_CUSTOM_FILTER_COL_PARM) && (e.KeyChar == ' '))
          e.Text = fGridCustomFilter.Cells[e.RowIndex, e.ColIndex].Text;
      }

      private void fGridCustomFilter_CustomDrawCellForeground(object sender, iGCustomDrawCellEventArgs e)
      {
        Image img = null;
        switch (e.ColIndex)
        {
          case GRID_CUSTOM_FILTER_COL_OP:
            // The operator cell holds an iGCustomFilterOperator value, which is used directly as
            // the index into fOperatorImages.
            img = fOperatorImages[(int)fGridCustomFilter.Cells[e.RowIndex, e.ColIndex].Value];
            break;
          case GRID_CUSTOM_FILTER_COL_DATEPICK:
            img = fImageCalendar;
            break;
          case GRID_CUSTOM_FILTER_COL_REMOVE:
            img = fImageActionRemove;
            break;
        }
        Rectangle paddedBounds = e.Bounds;
        paddedBounds.Inflate(-fGridCustomFilterImagePadding, -fGridCustomFilterImagePadding);
        // The image is left-aligned inside the padded bounds and centred vertically. Example: a
        // padded height of 20 and a 16-pixel image put its top 2 pixels down.
        e.Graphics.DrawImage(img,
                             paddedBounds.Left,
                             paddedBounds.Top + (paddedBounds.Height - img.Height) / 2,
                             img.Width,
                             img.Height);
      }

      private void fGridCustomFilter_GotFocus(object sender, EventArgs e)
      {
        if (fGridCustomFilter.Rows.Count > 0 && fGridCustomFilter.CurRow == null)
          fGridCustomFilter.SetCurRow(0);
      }

      private void fGridCustomFilter_RequestCellToolTipText(object sender, iGRequestCellToolTipTextEventArgs e)
      {
        // Tooltips appear only while Show Interface Tips is checked. Each one is two UIStrings
        // lines joined by a line break.
        if (fToolStripMenuItemShowInterfaceTips.Checked)
        {
          iGUIStringsMainControlsToolTips toolTipsStrings = fAFM.UIStrings.MainControlsToolTips;
          switch (e.ColIndex)
          {
            case GRID_CUSTOM_FILTER_COL_OP:
              e.Text = toolTipsStrings.CustomFilterOperatorLine1 + Environment.NewLine
                       + toolTipsStrings.CustomFilterOperatorLine2;
              break;
            case GRID_CUSTOM_FILTER_COL_PARM:
              e.Text = toolTipsStrings.CustomFilterParameterLine1 + Environment.NewLine
                       + toolTipsStrings.CustomFilterParameterLine2;
              break;
            case GRID_CUSTOM_FILTER_COL_DATEPICK:
              e.Text = toolTipsStrings.CustomFilterDatePickerLine1 + Environment.NewLine
                       + toolTipsStrings.CustomFilterDatePickerLine2;
              break;
            case GRID_CUSTOM_FILTER_COL_REMOVE:
              e.Text = toolTipsStrings.CustomFilterRemoveIconLine1 + Environment.NewLine
                       + toolTipsStrings.CustomFilterRemoveIconLine2;
              break;
          }
        }
      }

      #endregion
      #region Csontvaz - DatePicker DropDown

      private void fToolStripDropDownCustomFilterDatePicker_Opened(object sender, EventArgs e)
      {
        // Keeps the grid from closing its drop-down while focus moves into the calendar. The
        // calendar's LostFocus handler sets this back to true.
        fParentGrid.HideDropDownOnDeactivate = false;
        ((ToolStripControlHost)fToolStripDropDownCustomFilterDatePicker.Items[0]).Control.Focus();
      }

      private void fToolStripControlHostCustomFilterDatePicker_DateSelected(object sender, DateRangeEventArgs e)
      {
        // The date is written in the current culture's short date format ("d"), which the
        // DateTime.TryParse calls when building criteria and opening the calendar read back.
        fGridCustomFilter.CurRow.Cells[GRID_CUSTOM_FILTER_COL_PARM].Value = e.Start.ToString("d");
        fToolStripDropDownCustomFilterDatePicker.Close(ToolStripDropDownCloseReason.ItemClicked);
      }

      private void fToolStripControlHostCustomFilterDatePicker_MonthCalendarLostFocus(object sender, EventArgs e)
      {
        fParentGrid.HideDropDownOnDeactivate = true;
        fToolStripDropDownCustomFilterDatePicker.Close(ToolStripDropDownCloseReason.CloseCalled);
        // When focus left the calendar for anything other than the condition grid, the whole
        // filter box closes as well.
        if (!fGridCustomFilter.Focused)
          fAFM.CloseFilterBox();
      }

      #endregion

      #region Checkbox Select All / Search text changed

      /// <summary>
      /// Applies the Select All state to every data row, including rows hidden by the current
      /// search.
      /// </summary>
      private void CheckBoxSelectAll_CheckedChanged()
      {
        bool isChecked = CheckBoxSelectAll == CheckState.Checked;
        fGridItemList.BeginUpdate();
        foreach (iGCell cell in fGridItemList.Cols[GRID_ITEM_LIST_COL_CHK].Cells)
          if (cell.RowIndex >= GRID_ITEM_LIST_SPECIAL_ROWS)
            cell.Value = isChecked;
        fGridItemList.EndUpdate();
        SetButtonOKEnabled();
      }

      #endregion
      #region Csontvaz - Custom filters ContextMenu

      private void fContextMenuStripCustomFilterOperators_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
      {
        // Separators in the menu are clickable items too, so they are ignored. Every other item
        // carries its operator in Tag.
        if ((object)e.ClickedItem is ToolStripSeparator)
          return;
        // Editing mode replaces the operator of the current row. Otherwise a new row is added with
        // the cursor on its parameter cell.
        if (fEditCustomConditionOperator)
          fGridCustomFilter.Cells[fGridCustomFilter.CurCell.RowIndex, GRID_CUSTOM_FILTER_COL_OP].Value = e.ClickedItem.Tag;
        else
        {
          fGridCustomFilter.BeginUpdate();
          fGridCustomFilter.Rows.Add().Cells[GRID_CUSTOM_FILTER_COL_OP].Value = e.ClickedItem.Tag;
          fGridCustomFilter.SetCurCell(fGridCustomFilter.Rows.Count - 1, GRID_CUSTOM_FILTER_COL_PARM);
          fGridCustomFilter.EndUpdate();
          // Checked items and conditions are combined with OR in DoesCellMeetFilter, and
          // all-checked makes the criteria empty. So when every item is checked and no search is
          // active, the items are unchecked, and the new condition alone decides which rows stay.
          if (CheckBoxSelectAll == CheckState.Checked && string.IsNullOrEmpty(fTextBoxSearch.Text))
          {
            CheckBoxSelectAll = CheckState.Unchecked;
            CheckBoxSelectAll_CheckedChanged();
          }
          // A new layout shows the combo box and condition grid if this is the first condition
          // row.
          fContainer_Resize(fContainer, EventArgs.Empty);
          fGridCustomFilter.Focus();
          fGridCustomFilter.RequestEditCurCell();
          SetButtonOKEnabled();
        }
      }

      #endregion
      #region Search text - key press and value change

      private void fTextBoxSearch_KeyPress(object sender, KeyPressEventArgs e)
      {
        // Enter and Escape are marked handled, so the text box does not take them as text input.
        // The container's command-key handling has already acted on them.
        e.Handled = e.KeyChar == '\r' || e.KeyChar == (char)27;
      }

      /// <summary>
      /// Set only inside ClearSearchBox, so that clearing the search before a repopulate does not
      /// trigger filtering or rechecking.
      /// </summary>
      private bool fIgnoreSearchBoxTextChange;

      /// <summary>
      /// Each change re-runs the search over all data rows. Matching rows become visible and
      /// checked, and the rest are hidden, so check changes made earlier are lost.
      /// </summary>
      private void fTextBoxSearch_TextChanged(object sender, EventArgs e)
      {
        if (fIgnoreSearchBoxTextChange)
          return;

        // With only the Select All row, or no rows at all, there is nothing to search.
        if (fGridItemList.Rows.Count <= GRID_ITEM_LIST_SPECIAL_ROWS)
          return;
        if (string.IsNullOrEmpty(fTextBoxSearch.Text))
        {
          fGridItemList.BeginUpdate();
          fVisibleFilterItemCount = 0;
          foreach (iGRow row in fGridItemList.Rows)
            if (row.Index >= GRID_ITEM_LIST_SPECIAL_ROWS)
            {
              row.Visible = true;
              row.Cells[GRID_ITEM_LIST_COL_CHK].Value = true;
              fVisibleFilterItemCount++;
            }
          // With no data rows, the Select All row is hidden as well, leaving the "no items"
          // message alone in the list.
          if (fVisibleFilterItemCount == 0)
            fGridItemList.Rows[GRID_ITEM_LIST_ROW_SELECT_ALL].Visible = false;
          else
          {
            fGridItemList.Rows[GRID_ITEM_LIST_ROW_SELECT_ALL].Visible = true;
            AdjustTextColWidth();
            CheckBoxSelectAll = CheckState.Checked;
            fGridItemList.Cells[GRID_ITEM_LIST_ROW_SELECT_ALL, GRID_ITEM_LIST_COL_USER_TEXT].Value = fAFM.UIStrings.MainControlsTexts.CheckBoxSelectAll;
          }
          fGridItemList.EndUpdate();
        }
        else
        {
          fGridItemList.BeginUpdate();
          fVisibleFilterItemCount = 0;
          foreach (iGRow row in fGridItemList.Rows)
            if (row.Index >= GRID_ITEM_LIST_SPECIAL_ROWS)
            {
              string cellText = (string)row.Cells[GRID_ITEM_LIST_COL_USER_TEXT].Value;
              // Matches a substring, ignoring case with the invariant culture. Example: "ar"
              // matches "Mark" and "ARC" but not "Rat".
              if (cellText.IndexOf(fTextBoxSearch.Text, StringComparison.InvariantCultureIgnoreCase) >= 0)
              {
                row.Visible = true;
                row.Cells[GRID_ITEM_LIST_COL_CHK].Value = true;
                fVisibleFilterItemCount++;
              }
              else
                row.Visible = false;
            }
          if (fVisibleFilterItemCount == 0)
            fGridItemList.Rows[GRID_ITEM_LIST_ROW_SELECT_ALL].Visible = false;
          else
          {
            fGridItemList.Rows[GRID_ITEM_LIST_ROW_SELECT_ALL].Visible = true;
            AdjustTextColWidth();
            CheckBoxSelectAll = CheckState.Checked;
            // The Select All text changes to its search-results wording, because in this state it
            // acts only on the matches.
            fGridItemList.Cells[GRID_ITEM_LIST_ROW_SELECT_ALL, GRID_ITEM_LIST_COL_USER_TEXT].Value = fAFM.UIStrings.MainControlsTexts.CheckBoxSelectAllSearchResults;
          }
          fGridItemList.EndUpdate();
        }
        SetButtonOKEnabled();
      }

      #endregion
      #endregion
      #region Helper methods

      #region DPI ratio
      /// <summary>
      /// Set once in the constructor from the Graphics DPI; fDeviceDpiRatio is derived from it
      /// there.
      /// </summary>
      private float fDeviceDpi = 96f;
      private readonly float fDeviceDpiRatio = 1f;

      /// <summary>
      /// Scales up based on device DPI
      /// </summary>
      private int DpiScaleInt(int value)
      {
        // A ratio of exactly 1 returns the value unchanged. Otherwise the product is truncated.
        // Example: 4 at 1.5 gives 6, and 5 at 1.25 gives 6 (from 6.25).
        if (fDeviceDpiRatio == 1f)
          return value;
        else
          return (int)((float)value * fDeviceDpiRatio);
      }

      private iGIndent DpiScaleIndent(iGIndent value)
      {
        // Scales all four sides the same way as DpiScaleInt. Example: an indent of (2,0,0,0) at a
        // ratio of 2 becomes (4,0,0,0).
        if (fDeviceDpiRatio == 1f)
          return value;
        else
          return new iGIndent((int)((float)value.Left * fDeviceDpiRatio), (int)((float)value.Top * fDeviceDpiRatio),
          (int)((float)value.Right * fDeviceDpiRatio), (int)((float)value.Bottom * fDeviceDpiRatio));
      }
      #endregion

      #region Calculate minimal drop-down width for the conditions operator combo-box
      private int fComboBoxConditionsOperatorMinDropDownWidth = 0;

      /// <summary>
      /// Finds the widest item text in the combo box's current font. It runs again after texts or
      /// fonts change, so fContainer_Resize uses a current minimum.
      /// </summary>
      private void CalcComboBoxConditionsOperatorMinDropDownWidth()
      {
        fComboBoxConditionsOperatorMinDropDownWidth = 0;
        foreach (object item in fComboBoxConditionsOperator.Items)
          fComboBoxConditionsOperatorMinDropDownWidth =
            Math.Max(fComboBoxConditionsOperatorMinDropDownWidth,
              TextRenderer.MeasureText((string)item, fComboBoxConditionsOperator.Font).Width);
      }
      #endregion

      #region Get custom filter operator image ID
      private string GetCustomFilterOperatorImageID(iGCustomFilterOperator filterOp)
      {
        // In right-to-left grids, directional operators use their mirrored image: greater and less
        // swap, and starts and ends swap. The other operators keep their own image.
        if (fParentGrid.RightToLeft == RightToLeft.No)
          return filterOp.ToString();
        else
          switch (filterOp)
          {
            case iGCustomFilterOperator.GreaterThan:
              return iGCustomFilterOperator.LessThan.ToString();
            case iGCustomFilterOperator.GreaterThanOrEqualTo:
              return iGCustomFilterOperator.LessThanOrEqualTo.ToString();

            case iGCustomFilterOperator.LessThan:
              return iGCustomFilterOperator.GreaterThan.ToString();
            case iGCustomFilterOperator.LessThanOrEqualTo:
              return iGCustomFilterOperator.GreaterThanOrEqualTo.ToString();

            case iGCustomFilterOperator.StartsWith:
              return iGCustomFilterOperator.EndsWith.ToString();
            case iGCustomFilterOperator.DoesNotStartWith:
              return iGCustomFilterOperator.DoesNotEndWith.ToString();

            case iGCustomFilterOperator.EndsWith:
              return iGCustomFilterOperator.StartsWith.ToString();
            case iGCustomFilterOperator.DoesNotEndWith:
              return iGCustomFilterOperator.DoesNotStartWith.ToString();

            default:
              return filterOp.ToString();
          }
      }
      #endregion

      #region Add / remove parent form AcceptButton

      internal void SetAcceptButton()
      {
        // Only a Form that is the container's direct parent gets OK as its AcceptButton; any other
        // parent leaves fParentForm null.
        fParentForm = fContainer.Parent as Form;
        if (fParentForm != null)
          fParentForm.AcceptButton = fButtonOK;
      }

      internal void ClearAcceptButton()
      {
        if (fParentForm != null)
        {
          fParentForm.AcceptButton = null;
          fParentForm = null;
        }
      }
      #endregion

      #region Activate / deactivate tooltips
      internal void ActivateTooltips()
      {
        // The tool strip's item tooltips and the ToolTip component for the other controls are
        // switched together by the menu check.
        bool activateTooltips = fToolStripMenuItemShowInterfaceTips.Checked;
        fToolTip.Active = activateTooltips;
        fToolStripMain.ShowItemToolTips = activateTooltips;
      }
      #endregion

      #region Get/Set Checkbox Select all

      /// <summary>
      /// Stored as a CheckState in the check cell of the Select All row, which
      /// RepopulateFilterItems makes three-state. Data rows hold bools instead.
      /// </summary>
      internal CheckState CheckBoxSelectAll
      {
        get { return (CheckState)fGridItemList.Cells[GRID_ITEM_LIST_ROW_SELECT_ALL, GRID_ITEM_LIST_COL_CHK].Value; }
        set { fGridItemList.Cells[GRID_ITEM_LIST_ROW_SELECT_ALL, GRID_ITEM_LIST_COL_CHK].Value = value; }
      }

      #endregion
      #region Count checked items in Items list

      private int GetCheckedItemCount()
      {
        int checkedItemCount = 0;
        // Counts checked data rows, including rows hidden by the search.
        foreach (iGCell cell in fGridItemList.Cols[GRID_ITEM_LIST_COL_CHK].Cells)
          if (cell.RowIndex >= GRID_ITEM_LIST_SPECIAL_ROWS &&
              (bool)cell.Value)
            checkedItemCount++;
        return checkedItemCount;
      }

      internal void AdjustTextColWidth()
      {
        // The text column fills the cell area minus the check column and is clamped at 0 when the
        // grid is narrower than the check column.
        int iGridWidth = fGridItemList.CellsAreaBounds.Width - fGridItemList.Cols[GRID_ITEM_LIST_COL_CHK].Width;
        fGridItemList.Cols[GRID_ITEM_LIST_COL_USER_TEXT].Width = Math.Max(0, iGridWidth);
      }
      #endregion

      #region Check and clear search box text to prevent exception when set grid data source

      internal void ClearSearchBox()
      {
        // The flag stops fTextBoxSearch_TextChanged from rechecking and reshowing rows that are
        // about to be replaced.
        fIgnoreSearchBoxTextChange = true;
        fTextBoxSearch.Text = string.Empty;
        fIgnoreSearchBoxTextChange = false;
      }
      #endregion
      #region Action after a single item is clicked: refresh Select All status

      internal void RefreshSelectAllStatus()
      {
        int checkedItemCount = GetCheckedItemCount();
        // None checked gives Unchecked, all data rows checked gives Checked, anything else gives
        // Indeterminate. Example: 5 data rows with 3 checked gives Indeterminate.
        if (checkedItemCount == 0)
          CheckBoxSelectAll = CheckState.Unchecked;
        else
          if (checkedItemCount == fGridItemList.Rows.Count - GRID_ITEM_LIST_SPECIAL_ROWS)
            CheckBoxSelectAll = CheckState.Checked;
          else
            CheckBoxSelectAll = CheckState.Indeterminate;
      }
      #endregion

      internal void SetButtonOKEnabled()
      {
        // OK is enabled when a visible item exists and Select All is not Unchecked, or when any
        // condition row exists, even one with an empty parameter.
        bool itemsExistAndChecked = (fVisibleFilterItemCount > 0) && (CheckBoxSelectAll != CheckState.Unchecked);
        bool customConditionExists = fGridCustomFilter.Rows.Count > 0;
        fButtonOK.Enabled = itemsExistAndChecked || customConditionExists;
      }

      internal void AutoSizeContainer()
      {
        // Width: the larger of the tool-strip items (plus 20 scaled pixels) and the three buttons
        // with Cancel's margins, plus padding on both sides.
        int buttonAreaMinWidth = DpiScaleInt(20);
        foreach (ToolStripItem item in fToolStripMain.Items)
          buttonAreaMinWidth += item.GetPreferredSize(Size.Empty).Width;
        int OkCancelApplyMinWidth = fButtonOK.Width + fButtonCancel.Margin.Left + fButtonCancel.Width +
                                    fButtonCancel.Margin.Right + fButtonApply.Width;
        int containerWidth = Math.Max(buttonAreaMinWidth, OkCancelApplyMinWidth) + 2 * fContainerPadding;

        // Height: the fixed rows plus 16 item rows and borders. The condition grid takes its space
        // from the item list later, in fContainer_Resize.
        int containerHeight = fToolStripMain.Height + fSpaceBetweenControls + fTextBoxSearch.Height + fSpaceBetweenControls
                              + 16 * fGridItemList.DefaultRow.Height + 2 * fGridItemList.GetEffectiveBorderWidth()
                              + fSpaceBetweenControls + fLayoutPanelOKCancel.Height;
        fContainer.Size = new Size(containerWidth, containerHeight);
      }

      internal void ApplyMainColorSettings()
      {
        // Items and conditions use the item colours, and both grids share the same selection
        // colours with and without focus.
        iGFilterBoxColors colorSettings = fAFM.FilterBoxColors;
        fContainer.BackColor = colorSettings.BackColor;
        fContainer.ForeColor = colorSettings.ForeColor;
        fGridItemList.BackColor = colorSettings.ItemBackColor;
        fGridItemList.ForeColor = colorSettings.ItemForeColor;
        fGridCustomFilter.BackColor = colorSettings.ItemBackColor;
        fGridCustomFilter.ForeColor = colorSettings.ItemForeColor;
        fTextBoxSearch.BackColor = colorSettings.ItemBackColor;
        fTextBoxSearch.ForeColor = colorSettings.ItemForeColor;
        fTextBoxSearch.WatermarkColor = colorSettings.SearchBoxWatermarkColor;
        fGridItemList.SelCellsBackColor = colorSettings.SelItemBackColor;
        fGridItemList.SelCellsForeColor = colorSettings.SelItemForeColor;
        fGridCustomFilter.SelCellsBackColor = colorSettings.SelItemBackColor;
        fGridCustomFilter.SelCellsForeColor = colorSettings.SelItemForeColor;
        fGridItemList.SelCellsBackColorNoFocus = colorSettings.SelItemBackColorNoFocus;
        fGridItemList.SelCellsForeColorNoFocus = colorSettings.SelItemForeColorNoFocus;
        fGridCustomFilter.SelCellsBackColorNoFocus = colorSettings.SelItemBackColorNoFocus;
        fGridCustomFilter.SelCellsForeColorNoFocus = colorSettings.SelItemForeColorNoFocus;
      }

      internal void ApplyToolStripColorSettings()
      {
        // Both strips use the manager's shared renderer, which RecreateToolStripRenderer replaces
        // when the tool-strip colours change.
        fToolStripMain.Renderer = fAFM.fToolStripRenderer;
        fContextMenuStripCustomFilterOperators.Renderer = fAFM.fToolStripRenderer;
      }
      /// <summary>
      /// Every control gets the shared FilterBoxFont. Row heights, the combo box's drop-down width
      /// and the button sizes are then recalculated, because all of them depend on the font.
      /// </summary>
      internal void ApplyFontSettings()
      {
        fContainer.Font = fAFM.FilterBoxFont;
        fTextBoxSearch.Font = fAFM.FilterBoxFont;
        fGridItemList.Font = fAFM.FilterBoxFont;
        fComboBoxConditionsOperator.Font = fAFM.FilterBoxFont;
        fGridCustomFilter.Font = fAFM.FilterBoxFont;
        fToolStripMain.Font = fAFM.FilterBoxFont;
        fLayoutPanelOKCancel.Font = fAFM.FilterBoxFont;
        fContextMenuStripCustomFilterOperators.Font = fAFM.FilterBoxFont;
        fToolStripControlHostCustomFilterDatePicker.SetFont(fAFM.FilterBoxFont);

        // The old italic font is disposed before a new one is made from the item-list font.
        DisposeAbsentItemCellStyleFont();
        fAbsentItemCellStyle.Font = new Font(fGridItemList.Font, FontStyle.Italic);

        fGridItemList.DefaultRow.Height = fGridItemList.GetPreferredRowHeight(true, false);

        iGIndent contentIndent = fGridCustomFilter.DefaultCol.CellStyle.ContentIndent;
        // A condition row must at least fit the calendar image with padding, indents and a grid
        // line. Example: a 16-pixel image, padding 1, no vertical indent and a 1-pixel line give
        // 19.
        fGridCustomFilter.DefaultRow.Height = Math.Max(fGridCustomFilter.GetPreferredRowHeight(true, false),
          fImageCalendar.Height + fGridCustomFilterImagePadding * 2 + contentIndent.Top + contentIndent.Bottom
          + fGridCustomFilter.GridLines.Horizontal.Width);

        CalcComboBoxConditionsOperatorMinDropDownWidth();

        AutoSizeOKCancelButtons();
      }

      private void DisposeAbsentItemCellStyleFont()
      {
        if (fAbsentItemCellStyle.Font != null)
          fAbsentItemCellStyle.Font.Dispose();
      }

      /// <summary>
      /// Sets every visible text and tooltip, then rebuilds the operator menu and resizes the
      /// buttons, because the new texts can change their widths.
      /// </summary>
      internal void ApplyUIStrings()
      {
        iGUIStrings uiStrings = fAFM.UIStrings;
        fTextBoxSearch.WatermarkText = uiStrings.MainControlsTexts.SearchBoxWatermark;
        fToolTip.SetToolTip(fTextBoxSearch, uiStrings.MainControlsToolTips.SearchBox);
        fGridItemList.UIStrings.SearchWindowLabelNext = uiStrings.MainControlsTexts.ItemListHintNext;
        fGridItemList.UIStrings.SearchWindowLabelPrev = uiStrings.MainControlsTexts.ItemListHintPrev;
        fToolTip.SetToolTip(fGridItemList, uiStrings.MainControlsToolTips.ItemListLine1 + Environment.NewLine
                                           + uiStrings.MainControlsToolTips.ItemListLine2);
        fButtonOK.Text = uiStrings.MainControlsTexts.ButtonOK;
        fToolTip.SetToolTip(fButtonOK, uiStrings.MainControlsToolTips.ButtonOK);
        fButtonCancel.Text = uiStrings.MainControlsTexts.ButtonCancel;
        fToolTip.SetToolTip(fButtonCancel, uiStrings.MainControlsToolTips.ButtonCancel);
        fButtonApply.Text = uiStrings.MainControlsTexts.ButtonApply;
        fToolTip.SetToolTip(fButtonApply, uiStrings.MainControlsToolTips.ButtonApply);

        fToolStripMenuItemClearColumnFilter.Text = uiStrings.MainControlsTexts.MenuItemClearColumnFilter;
        fToolStripMenuItemClearGridFilter.Text = uiStrings.MainControlsTexts.MenuItemClearGridFilter;
        fToolStripDropDownButtonClear.Text = uiStrings.MainControlsTexts.DropDownButtonClear;
        fToolStripDropDownButtonClear.ToolTipText = uiStrings.MainControlsToolTips.DropDownButtonClear;

        fToolStripMenuItemSaveGridFilter.Text = uiStrings.MainControlsTexts.MenuItemSaveGridFilter;
        fToolStripMenuItemRestoreGridFilter.Text = uiStrings.MainControlsTexts.MenuItemRestoreGridFilter;
        fToolStripMenuItemKeepAbsentCheckedItems.Text = uiStrings.MainControlsTexts.MenuItemKeepAbsentCheckedItems;
        fToolStripMenuItemReapplyFilterAfterEditing.Text = uiStrings.MainControlsTexts.MenuItemReapplyFilterAfterEditing;
        fToolStripMenuItemShowInterfaceTips.Text = uiStrings.MainControlsTexts.MenuItemShowInterfaceTips;
        fToolStripDropDownButtonTools.Text = uiStrings.MainControlsTexts.DropDownButtonTools;
        fToolStripDropDownButtonTools.ToolTipText = uiStrings.MainControlsToolTips.DropDownButtonTools;

        fToolStripDropDownButtonMoreFilters.Text = uiStrings.MainControlsTexts.DropDownButtonMoreFilters;
        fToolStripDropDownButtonMoreFilters.ToolTipText = uiStrings.MainControlsToolTips.DropDownButtonMoreFilters;

        fComboBoxConditionsOperator.Items[0] = uiStrings.MainControlsTexts.CustomConditionsAllTrue;
        fComboBoxConditionsOperator.Items[1] = uiStrings.MainControlsTexts.CustomConditionsAtLeastOneTrue;
        CalcComboBoxConditionsOperatorMinDropDownWidth();
        fToolTip.SetToolTip(fComboBoxConditionsOperator, fAFM.UIStrings.MainControlsToolTips.ComboBoxCustomConditionsUnion);

        // The menu is cleared first, so calling this again does not add a second set of operators.
        fContextMenuStripCustomFilterOperators.Items.Clear();
        for (int op = 0; op <= cCustomFilterOperatorsMax; op++)
        {
          iGCustomFilterOperator filterOp = (iGCustomFilterOperator)op;
          fContextMenuStripCustomFilterOperators.Items.Add(fAFM.GetCustomFilterOperatorText(filterOp, true),
                                                           fOperatorImages[op]).Tag = filterOp;
          // A separator follows each odd index except the last, which groups the 12 operators into
          // 6 pairs with 5 separators. Example: one after DoesNotEqual, none after DoesNotEndWith.
          if ((op % 2 == 1) && (op != cCustomFilterOperatorsMax))
            fContextMenuStripCustomFilterOperators.Items.Add(new ToolStripSeparator());
        }

        AutoSizeOKCancelButtons();
      }

      /// <summary>
      /// Autosize OK/Cancel/Apply buttons - same width for all three buttons
      /// </summary>
      private void AutoSizeOKCancelButtons()
      {
        // The buttons auto-size once to their texts to find the widest. Auto-size is then switched
        // off, and all three get that width and OK's height.
        fButtonOK.AutoSizeMode = AutoSizeMode.GrowAndShrink;
        fButtonCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink;
        fButtonApply.AutoSizeMode = AutoSizeMode.GrowAndShrink;

        fButtonOK.AutoSize = true;
        fButtonCancel.AutoSize = true;
        fButtonApply.AutoSize = true;

        int maxButtonWidth = Math.Max(fButtonOK.Width, Math.Max(fButtonCancel.Width, fButtonApply.Width));
        int maxButtonHeight = fButtonOK.Height;
        Size maxButtonSize = new Size(maxButtonWidth, maxButtonHeight);

        fButtonOK.AutoSize = false;
        fButtonCancel.AutoSize = false;
        fButtonApply.AutoSize = false;

        fButtonOK.Size = maxButtonSize;
        fButtonCancel.Size = maxButtonSize;
        fButtonApply.Size = maxButtonSize;
      }
      #endregion
    }

    #endregion

    #region Internal types

    /// <summary>
    /// A button that always shows focus cues, so keyboard focus stays visible inside the drop-down
    /// even after a mouse click.
    /// </summary>
    internal class AFMButton : Button
    {
      internal AFMButton()
        : base()
      {
      }

      protected override bool ShowFocusCues
      {
        get
        {
          return true;
        }
      }
    }

    /// <summary>
    /// A tool strip that raises BeforeItemClick on mouse-down over an item, before the base class
    /// handles the click.
    /// </summary>
    internal class AFMToolStrip : ToolStrip
    {
      internal event BeforeItemClickEventHandler BeforeItemClick;
      internal delegate void BeforeItemClickEventHandler();

      protected override void OnMouseDown(MouseEventArgs mea)
      {
        // Mouse-down on empty strip space raises nothing.
        if (GetItemAt(mea.Location) != null)
        {
          if (BeforeItemClick != null)
            BeforeItemClick();
        }
        base.OnMouseDown(mea);
      }
    }

    /// <summary>
    /// A container that offers each command key to ProcessCmdKeyEvent first and passes the key to
    /// the base class only when no subscriber handled it.
    /// </summary>
    internal class AFMContainerControl : Control
    {
      internal event ProcessCmdKeyEventEventHandler ProcessCmdKeyEvent;
      internal delegate void ProcessCmdKeyEventEventHandler(Keys keyData, ref bool handled);

      protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
      {
        bool handled = false;
        if (ProcessCmdKeyEvent != null)
          ProcessCmdKeyEvent(keyData, ref handled);
        if (handled)
          return true;
        else
          return base.ProcessCmdKey(ref msg, keyData);
      }
    }

    /// <summary>
    /// A text box that draws WatermarkText over its client area while it has no text.
    /// </summary>
    internal class AFMSearchTextBox : TextBox
    {
      /// <summary>
      /// Set directly by ApplyUIStrings and by the Apply handler; no repaint is requested when it
      /// changes.
      /// </summary>
      public string WatermarkText;

      private Color fWatermarkColor;
      private Brush fWatermarkBrush;
      private StringFormat fWatermarkStringFormat;

      private bool fDisposed;

      public AFMSearchTextBox()
        : base()
      {
        fWatermarkStringFormat = new StringFormat();
        fWatermarkStringFormat.LineAlignment = StringAlignment.Center;
      }

      /// <summary>
      /// Write-only. Setting it replaces the watermark brush and disposes the previous one. The
      /// brush stays null until the first set, which ApplyMainColorSettings makes in the core
      /// constructor.
      /// </summary>
      public Color WatermarkColor
      {
        set
        {
          fWatermarkColor = value;
          if (fWatermarkBrush != null)
            fWatermarkBrush.Dispose();
          fWatermarkBrush = new SolidBrush(fWatermarkColor);
        }
      }

      protected override void WndProc(ref Message m)
      {
        base.WndProc(ref m);
        // After the base window procedure handles message 0xF, and only while the text is empty,
        // the watermark is drawn on a new Graphics object, vertically centred.
        if (0xf == m.Msg && this.Text.Length == 0)
          using (Graphics g = this.CreateGraphics())
            g.DrawString(WatermarkText, this.Font, fWatermarkBrush, this.ClientRectangle, fWatermarkStringFormat);
      }

      protected override void Dispose(bool disposing)
      {
        if (fDisposed)
          return;
        if (disposing)
        {
          if (fWatermarkBrush != null)
            fWatermarkBrush.Dispose();
          fWatermarkStringFormat.Dispose();
          fDisposed = true;
          base.Dispose(disposing);
        }
      }
    }

    /// <summary>
    /// Hosts a MonthCalendar that allows a single selected day, and passes its DateSelected and
    /// LostFocus events on as its own events.
    /// </summary>
    internal class AFMToolStripControlHostDatePicker : ToolStripControlHost
    {
      public AFMToolStripControlHostDatePicker()
        : base(new MonthCalendar())
      {
        ((MonthCalendar)this.Control).MaxSelectionCount = 1;
      }

      public void SetDate(DateTime selectedDate)
      {
        ((MonthCalendar)this.Control).SelectionRange = new SelectionRange(selectedDate, selectedDate);
      }

      public void SetFont(Font font)
      {
        ((MonthCalendar)this.Control).Font = font;
      }

      /// <summary>
      /// The host calls this pair when its control is attached and detached, so the calendar
      /// handlers follow the hosted control.
      /// </summary>
      protected override void OnSubscribeControlEvents(Control c)
      {
        base.OnSubscribeControlEvents(c);
        MonthCalendar mc = (MonthCalendar)c;
        mc.DateSelected += new DateRangeEventHandler(HandleDateSelected);
        mc.LostFocus += new EventHandler(HandleMonthCalendarLostFocus);
      }

      protected override void OnUnsubscribeControlEvents(Control c)
      {
        base.OnUnsubscribeControlEvents(c);
        MonthCalendar mc = (MonthCalendar)c;
        mc.DateSelected -= new DateRangeEventHandler(HandleDateSelected);
        mc.LostFocus -= new EventHandler(HandleMonthCalendarLostFocus);
      }

      public event DateRangeEventHandler DateSelected;
      public event EventHandler MonthCalendarLostFocus;

      private void HandleDateSelected(object sender, DateRangeEventArgs e)
      {
        if (DateSelected != null)
          DateSelected(this, e);
      }

      private void HandleMonthCalendarLostFocus(object sender, EventArgs e)
      {
        if (MonthCalendarLostFocus != null)
          MonthCalendarLostFocus(this, e);
      }
    }

    /// <summary>
    /// The professional tool-strip renderer with rounded edges turned off, built from the
    /// filter-box colour table.
    /// </summary>
    private class AFMToolStripRenderer : ToolStripProfessionalRenderer
    {
      public AFMToolStripRenderer(ProfessionalColorTable professionalColorTable)
        : base(professionalColorTable)
      {
        RoundedEdges = false;
      }
    }

    /// <summary>
    /// The per-column drop-down object the grid stores in the column header. It keeps the column's
    /// iGFilterCriteria, fills the shared core's lists when shown, and updates the criteria through
    /// the core's events while it is open.
    /// </summary>
    private class iGDropDownFilterBox : IiGDropDownControl
    {
      #region iGDropDownFilterBox - Supporting types

      /// <summary>
      /// A working entry for one distinct value. It holds the value used for sorting, whether it is
      /// checked, and whether it exists only in stored criteria.
      /// </summary>
      private class FilterItem
      {
        public object ValueToSort;
        public bool IsChecked,
                    IsAbsent;
      }

      #endregion

      private readonly iGAutoFilterManager fAFM;
      private readonly iGrid fParentGrid;
      private readonly iGFilterBoxCore fFilterBoxCore;

      private iGFilterCriteria fFilterCriteria;

      /// <summary>
      /// Counts box openings across all columns and managers; OnShowing compares it with the number
      /// of Tools menu entries.
      /// </summary>
      internal static int fMouseCaptureToolsCount;

      public iGDropDownFilterBox(iGAutoFilterManager afm, iGrid grid, iGFilterBoxCore filterBoxCore)
      {
        fAFM = afm;
        fParentGrid = grid;
        fFilterBoxCore = filterBoxCore;
        fFilterCriteria = new iGFilterCriteria();
      }

      private int GetParentGridColIndex()
      {
        // The box belongs to the column whose header is current in the parent grid, not to a
        // stored index.
        return fParentGrid.CurColHdr.ColIndex;
      }

      internal iGFilterCriteria FilterCriteria
      {
        get { return fFilterCriteria; }
        set { fFilterCriteria = value; }
      }

      #region Show filter box

      private void RepopulateFilterItems()
      {
        // Caches the non-empty criteria of every column (null for the rest), so the per-row test
        // of other columns does not ask each column again.
        int cols = fParentGrid.Cols.Count - 1;
        iGFilterCriteria[] definedColFilters = new iGFilterCriteria[cols + 1];
        for (int col = 0; col <= cols; col++)
        {
          iGFilterCriteria filterCriteria = fAFM.GetColFilterCriteria(col);
          if ((filterCriteria != null) && (!filterCriteria.IsEmpty))
            definedColFilters[col] = filterCriteria;
        }
        #region Init data

        bool selectAllItems = fFilterCriteria.SelectAllItems;
        // One sorted dictionary per value type, keyed by display text with case-insensitive
        // comparison, so "abc" and "ABC" become a single item.
        SortedDictionary<string, FilterItem>[] itemLists = new SortedDictionary<string, FilterItem>[cAFMValueTypesMax + 1];
        for (int i = 0; i <= cAFMValueTypesMax; i++)
          itemLists[i] = new SortedDictionary<string, FilterItem>(StringComparer.CurrentCultureIgnoreCase);
        #endregion
        #region Populate data

        int parentGridColIndex = GetParentGridColIndex();
        // Skips frozen rows unless ProcessFrozenRows is set, and skips rows that are not Normal.
        // Rows rejected by other columns' filters are left out, so the list offers only values
        // that can still be shown.
        foreach (iGCell cell in fParentGrid.Cols[parentGridColIndex].Cells)
          if ((fAFM.ProcessFrozenRows || cell.RowIndex >= fParentGrid.FrozenArea.RowCount) &&
               fParentGrid.Rows[cell.RowIndex].Type == iGRowType.Normal &&
               IsRowVisibleByOtherFilters(cell.RowIndex, parentGridColIndex, definedColFilters))
          {
            switch (cell.EffectiveType)
            {
              case iGCellType.Check:
                string checkText = fAFM.GetCheckBoxStatusStr(cell);
                SortedDictionary<string, FilterItem> checkTextList = itemLists[(int)iGAFMValueType.Check];
                if (!checkTextList.ContainsKey(checkText))
                  checkTextList.Add(checkText, new FilterItem
                  {
                    ValueToSort = checkText,
                    IsChecked = selectAllItems
                  });
                break;
              case iGCellType.Text:
                // The text is trimmed here and in DoesCellMeetFilter, so the stored keys match
                // during filtering.
                string text = cell.Text.Trim();
                iGAFMValueType type = fAFM.GetCellValueAFMType(cell.Value);
                SortedDictionary<string, FilterItem> itemList = itemLists[(int)type];
                // Numbers and dates keep the raw cell value for sorting, and text keeps its
                // string. A duplicate key keeps the first cell's value.
                if (!itemList.ContainsKey(text))
                  itemList.Add(text, new FilterItem
                  {
                    ValueToSort = ((type == iGAFMValueType.Text) ? text : cell.Value),
                    IsChecked = selectAllItems
                  });
                break;
            }
          }
        #endregion
        #region Interconnect with what's already filtered

        // With a partial selection, stored items are checked again. Stored items the column no
        // longer contains come back as absent items only while KeepAbsentCheckedItems is on.
        if (!selectAllItems)
          for (int i = 0; i <= cAFMValueTypesMax; i++)
            foreach (KeyValuePair<string, object> selItem in fFilterCriteria.SelectedItems[i])
            {
              FilterItem tempFullItem = null;
              if (itemLists[i].TryGetValue(selItem.Key, out tempFullItem))
                tempFullItem.IsChecked = true;
              else
                if (fAFM.KeepAbsentCheckedItems)
                  itemLists[i].Add(selItem.Key, new FilterItem
                  {
                    ValueToSort = selItem.Value,
                    IsChecked = true,
                    IsAbsent = true
                  });
            }
        #endregion
        #region Fill the filter table with generated data

        iGrid gridItemList = fFilterBoxCore.fGridItemList;

        gridItemList.BeginUpdate();
        gridItemList.Rows.Clear();
        // Add special rows
        iGRow specialRow = gridItemList.Rows.Add();
        // Only the Select All row is three-state, so it can show Indeterminate when some items are
        // checked.
        specialRow.Cells[0].TypeFlags = iGCellTypeFlags.ThreeState;
        specialRow.Cells[1].Value = fAFM.UIStrings.MainControlsTexts.CheckBoxSelectAll;
        // Add data item rows
        for (int i = 0; i <= cAFMValueTypesMax; i++)
        {
          // Text items keep the dictionary's culture, case-insensitive order, and the other types
          // are sorted by value. The type groups follow the enum order: Check, Text, Number, Date.
          List<KeyValuePair<string, FilterItem>> itemList = new List<KeyValuePair<string, FilterItem>>(itemLists[i]);
          if (i != (int)iGAFMValueType.Text)
            itemList.Sort(CompareFilterItemsByValuesToSort);
          foreach (KeyValuePair<string, FilterItem> item in itemList)
            AddFilterItem((iGAFMValueType)i, item.Key, item.Value.IsChecked, item.Value.IsAbsent, item.Value.ValueToSort);
        }
        // The search box was cleared before this runs, so every data row counts as visible.
        fFilterBoxCore.fVisibleFilterItemCount = gridItemList.Rows.Count - GRID_ITEM_LIST_SPECIAL_ROWS;
        gridItemList.Rows[GRID_ITEM_LIST_ROW_SELECT_ALL].Visible = fFilterBoxCore.fVisibleFilterItemCount > 0;
        gridItemList.EndUpdate();
        fFilterBoxCore.AdjustTextColWidth();
        #endregion
        fFilterBoxCore.RefreshSelectAllStatus();
      }

      private bool IsRowVisibleByOtherFilters(int rowIndex, int colIndexExclude, iGFilterCriteria[] definedColFilters)
      {
        // A row passes only when every other column with criteria accepts it; the excluded column
        // is the one whose box is being filled.
        foreach (iGCol col in fParentGrid.Cols)
          if (col.Index != colIndexExclude)
          {
            iGFilterCriteria filterCriteria = definedColFilters[col.Index];
            if (filterCriteria != null)
              if (!fAFM.DoesCellMeetFilter(rowIndex, col.Index, filterCriteria))
                return false;
          }
        return true;
      }

      private static int CompareFilterItemsByValuesToSort(KeyValuePair<string, FilterItem> itemX, KeyValuePair<string, FilterItem> itemY)
      {
        object valueX = itemX.Value.ValueToSort;
        object valueY = itemY.Value.ValueToSort;
        // Values of the same type compare directly. Mixed numeric types go through double.
        // Example: int 3 against double 2.5 compares 3.0 with 2.5.
        if (valueX.GetType() != valueY.GetType())
          return Convert.ToDouble(valueX).CompareTo(Convert.ToDouble(valueY));
        else
          return ((IComparable)valueX).CompareTo((IComparable)valueY);
      }

      private void AddFilterItem(iGAFMValueType valueType, string userText, bool isChecked, bool isAbsent, object realValue)
      {
        iGRow row = fFilterBoxCore.fGridItemList.Rows.Add();
        // The hidden columns keep the unaltered key, the type and the sort value for
        // fFilterBoxCore_UpdateFilterCriteria. Only the displayed text changes below.
        row.Cells[GRID_ITEM_LIST_COL_CHK].Value = isChecked;
        row.Cells[GRID_ITEM_LIST_COL_FILTER_TEXT].Value = userText;
        row.Cells[GRID_ITEM_LIST_COL_VALUE_TYPE].Value = valueType;
        row.Cells[GRID_ITEM_LIST_COL_VALUE_SORT].Value = realValue;
        // An empty key is shown as the BlankItem label but stays empty in the filter-text column,
        // so it still matches empty cells.
        if (string.IsNullOrEmpty(userText))
          userText = fAFM.fUIStrings.ItemList.BlankItem;
        if (isAbsent)
        {
          row.Cells[GRID_ITEM_LIST_COL_USER_TEXT].Style = fFilterBoxCore.fAbsentItemCellStyle;
          // Absent items get the italic style and the AbsentItemAddition suffix, for example
          // "Smith (absent)" if the suffix were "(absent)".
          row.Cells[GRID_ITEM_LIST_COL_USER_TEXT].Value = userText + " " + fAFM.fUIStrings.ItemList.AbsentItemAddition;
        }
        else
          row.Cells[GRID_ITEM_LIST_COL_USER_TEXT].Value = userText;
      }

      private void RepopulateCustomFilterGrid()
      {
        iGrid gridCustomFilter = fFilterBoxCore.fGridCustomFilter;

        gridCustomFilter.BeginUpdate();
        gridCustomFilter.Rows.Clear();
        foreach (iGCustomFilterCondition filterCondition in fFilterCriteria.CustomFilterConditions)
        {
          iGRow row = gridCustomFilter.Rows.Add();
          // Each stored condition becomes one row, holding the operator value and the parameter
          // text as stored.
          row.Cells[GRID_CUSTOM_FILTER_COL_OP].Value = filterCondition.FilterOp;
          row.Cells[GRID_CUSTOM_FILTER_COL_PARM].Value = filterCondition.FilterParm;
        }
        gridCustomFilter.EndUpdate();
      }

      private void DisplayCustomConditionsOperator()
      {
        // And selects index 0 and Or selects index 1, the same mapping
        // fFilterBoxCore_UpdateFilterCriteria uses in reverse.
        switch (fFilterCriteria.CustomFilterOperator)
        {
          case iGRuleUnionOperator.And:
            fFilterBoxCore.fComboBoxConditionsOperator.SelectedIndex = 0;
            break;
          case iGRuleUnionOperator.Or:
            fFilterBoxCore.fComboBoxConditionsOperator.SelectedIndex = 1;
            break;
        }
      }
      #endregion

      #region Update filter criteria

      /// <summary>
      /// Rebuilds this column's criteria from the two grids. The method ends by setting
      /// SelectAllItems to true when every item is checked or nothing was picked, which makes the
      /// criteria empty.
      /// </summary>
      private void fFilterBoxCore_UpdateFilterCriteria(object sender, EventArgs e)
      {
        iGrid gridItemList = fFilterBoxCore.fGridItemList;
        iGrid gridCustomFilter = fFilterBoxCore.fGridCustomFilter;
        bool anyFilter = false;
        // All-checked counts only when no row is hidden by the search. Example: 10 items with a
        // search showing 4 stores just those 4 instead of select-all.
        bool allCheckboxesChecked = (fFilterBoxCore.CheckBoxSelectAll == CheckState.Checked) && (fFilterBoxCore.fVisibleFilterItemCount == gridItemList.Rows.Count - GRID_ITEM_LIST_SPECIAL_ROWS);
        // Clear the saved filter
        for (int i = 0; i <= cAFMValueTypesMax; i++)
          fFilterCriteria.SelectedItems[i].Clear();

        // Get the new filter criteria from the grid if there are unchecked items
        if (!allCheckboxesChecked)
          foreach (iGRow row in gridItemList.Rows)
            if (row.Index >= GRID_ITEM_LIST_SPECIAL_ROWS &&
                row.Visible &&
                (bool)row.Cells[GRID_ITEM_LIST_COL_CHK].Value)
            {
              // The hidden type column chooses the SelectedItems dictionary, and the key and value
              // come from the filter-text and value-sort columns.
              iGAFMValueType valueType = (iGAFMValueType)row.Cells[GRID_ITEM_LIST_COL_VALUE_TYPE].Value;
              fFilterCriteria.SelectedItems[(int)valueType].Add((string)row.Cells[GRID_ITEM_LIST_COL_FILTER_TEXT].Value,
                                                                row.Cells[GRID_ITEM_LIST_COL_VALUE_SORT].Value);
              anyFilter = true;
            }

        // Get custom filter criteria if any
        fFilterCriteria.CustomFilterConditions.Clear();
        foreach (iGRow row in gridCustomFilter.Rows)
        {
          iGCustomFilterOperator customFilterOp = (iGCustomFilterOperator)row.Cells[GRID_CUSTOM_FILTER_COL_OP].Value;
          string customFilterParam = (string)row.Cells[GRID_CUSTOM_FILTER_COL_PARM].Value;
          // Rows with an empty parameter are dropped from the criteria but stay in the grid until
          // the box is refilled.
          if (!string.IsNullOrEmpty(customFilterParam))
          {
            iGCustomFilterCondition newFilterCondition = new iGCustomFilterCondition();
            newFilterCondition.FilterOp = customFilterOp;
            newFilterCondition.FilterParm = customFilterParam;
            long tempLong;
            // Each parse is tried separately, so a condition keeps every numeric reading of its
            // text, and CheckGreaterOrLessCondition picks the one matching the cell's type.
            // Example: "12" sets the long, decimal, float and double values.
            if (long.TryParse(customFilterParam, out tempLong))
              newFilterCondition.FilterParmAsLong = tempLong;
            decimal tempDecimal;
            if (decimal.TryParse(customFilterParam, out tempDecimal))
              newFilterCondition.FilterParmAsDecimal = tempDecimal;
            float tempSingle;
            if (float.TryParse(customFilterParam, out tempSingle))
              newFilterCondition.FilterParmAsSingle = tempSingle;
            double tempDouble;
            if (double.TryParse(customFilterParam, out tempDouble))
              newFilterCondition.FilterParmAsDouble = tempDouble;
            DateTime tempDate;
            if (DateTime.TryParse(customFilterParam, out tempDate))
              newFilterCondition.FilterParmAsDate = tempDate;
            fFilterCriteria.CustomFilterConditions.Add(newFilterCondition);
            anyFilter = true;
          }
        }
        // Index 0 means all conditions must hold and index 1 means any one is enough; other
        // indexes leave the operator as it was.
        switch (fFilterBoxCore.fComboBoxConditionsOperator.SelectedIndex)
        {
          case 0:
            fFilterCriteria.CustomFilterOperator = iGRuleUnionOperator.And;
            break;
          case 1:
            fFilterCriteria.CustomFilterOperator = iGRuleUnionOperator.Or;
            break;
        }

        // Define the saved filter whether it's empty...
        fFilterCriteria.SelectAllItems = allCheckboxesChecked || (!anyFilter);
      }

      private void fFilterBoxCore_EmptyFilterCriteria(object sender, EventArgs e)
      {
        // A new criteria starts with SelectAllItems true and no conditions, so it counts as empty.
        fFilterCriteria = new iGFilterCriteria();
      }
      #endregion

      #region IiGDropDownControl methods

      public Control GetDropDownControl(iGrid grid, Font font, Type interfaceType)
      {
        // Every column returns the same shared container, which OnShowing fills with this column's
        // data.
        return fFilterBoxCore.fContainer;
      }

      public bool AutoSubstitution
      {
        get { return false; }
      }

      public bool CloseButton
      {
        // The close button is shown together with the title bar.
        get { return fAFM.FilterBoxTitleBar; }
      }

      public bool CommitOnHide
      {
        get { return false; }
      }

      public ImageList ImageList
      {
        get { return null; }
      }

      public bool HideColHdrDropDown
      {
        get { return fFilterBoxCore.fHideColHdrDropDown; }
      }

      public bool Sizeable
      {
        get { return true; }
      }

      public string Text
      {
        get
        {
          // The caption fills the template with the current column's text and is null when there
          // is no title bar.
          return fAFM.FilterBoxTitleBar ?
                 string.Format(fAFM.UIStrings.MainControlsTexts.FilterBoxCaptionTemplate, fParentGrid.Cols[GetParentGridColIndex()].Text) :
                 null;
        }
      }

      public void SetTextRenderingHint(TextRenderingHint textRenderingHint)
      {
        fFilterBoxCore.fGridItemList.TextRenderingHint = textRenderingHint;
        fFilterBoxCore.fGridCustomFilter.TextRenderingHint = textRenderingHint;
      }
      #endregion

      private bool fSaveParentGridHideDropDownOnDeactivate;

      /// <summary>
      /// Subscribes this column to the core's events and forces HideDropDownOnDeactivate to true,
      /// keeping the old value for OnHide. It then clears the search before refilling the lists,
      /// lays out the controls, sets OK's state and copies the manager options into the Tools menu
      /// checks.
      /// </summary>
      public void OnShowing()
      {
        fFilterBoxCore.SetAcceptButton();
        fFilterBoxCore.UpdateFilterCriteria += new EventHandler(fFilterBoxCore_UpdateFilterCriteria);
        fFilterBoxCore.EmptyFilterCriteria += new EventHandler(fFilterBoxCore_EmptyFilterCriteria);

        fSaveParentGridHideDropDownOnDeactivate = fParentGrid.HideDropDownOnDeactivate;
        fParentGrid.HideDropDownOnDeactivate = true;

        fFilterBoxCore.ClearSearchBox();
        RepopulateFilterItems();
        RepopulateCustomFilterGrid();
        DisplayCustomConditionsOperator();

        fFilterBoxCore.fContainer_Resize(this, EventArgs.Empty);
        fFilterBoxCore.SetButtonOKEnabled();

        fFilterBoxCore.fToolStripMenuItemKeepAbsentCheckedItems.Checked = fAFM.KeepAbsentCheckedItems;
        fFilterBoxCore.fToolStripMenuItemReapplyFilterAfterEditing.Checked = fAFM.ReapplyFilterAfterEditing;
        fFilterBoxCore.fToolStripMenuItemShowInterfaceTips.Checked = fAFM.ShowInterfaceTips;
        fFilterBoxCore.ActivateTooltips();

        // A static counter of openings. When it equals the Tools menu's entry count (7 here,
        // separators included), a message box shows the assembly title and the counter restarts.
        fMouseCaptureToolsCount++;
        if (fMouseCaptureToolsCount == fFilterBoxCore.fToolStripDropDownButtonTools.DropDownItems.Count)
        {
          MessageBox.Show(((AssemblyTitleAttribute)Assembly.GetExecutingAssembly().GetCustomAttributes(typeof(AssemblyTitleAttribute), false)[0]).Title,
                          fAFM.UIStrings.Dialogs.MessageBoxCaption,
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Asterisk,
                          MessageBoxDefaultButton.Button1,
          MessageBoxOptions.DefaultDesktopOnly);
          fMouseCaptureToolsCount = 0;
        }
      }

      public void OnShow()
      {
        // The combo box is repainted and the item list gets focus once the container is shown.
        fFilterBoxCore.fComboBoxConditionsOperator.Invalidate();
        fFilterBoxCore.fGridItemList.Focus();
      }

      public void OnHide()
      {
        // Undoes OnShowing: clears the accept button, unsubscribes, restores
        // HideDropDownOnDeactivate and closes any sub-drop-down left open before raising
        // FilterBoxClosed.
        fFilterBoxCore.ClearAcceptButton();
        fFilterBoxCore.UpdateFilterCriteria -= new EventHandler(fFilterBoxCore_UpdateFilterCriteria);
        fFilterBoxCore.EmptyFilterCriteria -= new EventHandler(fFilterBoxCore_EmptyFilterCriteria);

        fParentGrid.HideDropDownOnDeactivate = fSaveParentGridHideDropDownOnDeactivate;
        fFilterBoxCore.fToolStripDropDownButtonClear.DropDown.Close(ToolStripDropDownCloseReason.ItemClicked);
        fFilterBoxCore.fContextMenuStripCustomFilterOperators.Close(ToolStripDropDownCloseReason.ItemClicked);
        fFilterBoxCore.fToolStripDropDownButtonTools.DropDown.Close(ToolStripDropDownCloseReason.ItemClicked);

        fAFM.OnFilterBoxClosed(EventArgs.Empty);
      }

      public int Width
      {
        get { return fFilterBoxCore.fContainer.Width; }
      }

      public int Height
      {
        get { return fFilterBoxCore.fContainer.Height; }
      }

      public object GetItemByText(string text)
      {
        // The box has no selectable items, so the item lookups return null or -1 and the setter
        // ignores its value.
        return null;
      }

      public object GetItemByValue(object value, bool firstByOrder)
      {
        return null;
      }

      public int GetItemImageIndex(object item)
      {
        return -1;
      }

      public object GetItemValue(object item)
      {
        return null;
      }

      public object SelectedItem
      {
        get { return null; }
        set { }
      }
    }
    #endregion Internal types
  }
}
