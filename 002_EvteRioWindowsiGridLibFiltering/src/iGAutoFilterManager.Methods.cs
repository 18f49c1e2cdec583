/*
 * Applies the filter to the target grid and stores per-column criteria. Each criteria lives in the
 * iGDropDownFilterBox kept as the DropDownControl of header row 0, and Attach and Detach create
 * and remove those boxes along with the grid event handlers. ReapplyFilter walks the rows
 * bottom-up and tests each row against every column's criteria through DoesCellMeetFilter and the
 * condition checks. Criteria are saved and restored as base64 BinaryFormatter strings, either in
 * memory under a preset name or in an XML file, and reading them goes through
 * FilterCriteriaBinder.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Collections.Generic;
using System.Text;
using System.Xml;
using System.IO;
using EvteRio.Windows.iGridLib.iGInternalInfrastructure;
using System.Drawing.Drawing2D;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;

namespace EvteRio.Windows.iGridLib.Filtering
{
  public partial class iGAutoFilterManager
  {
    #region iGAutoFilterManager - Internal data

    #region iGAutoFilterManager - Help methods

    /// <summary>
    /// A column has an auto filter exactly when its header cell holds a filter box.
    /// </summary>
    internal bool IsColAutoFilterCreated(int colIndex)
    {
      return GetColDropDownFilterBox(colIndex) != null;
    }

    internal iGFilterCriteria GetColFilterCriteria(int colIndex)
    {
      iGDropDownFilterBox dropDownFilterBox = GetColDropDownFilterBox(colIndex);
      if (dropDownFilterBox == null)
        return null;
      else
        return dropDownFilterBox.FilterCriteria;
    }

    private void SetColFilterCriteria(int colIndex, iGFilterCriteria filterCriteria)
    {
      // Columns without a filter box ignore the criteria.
      if (GetColDropDownFilterBox(colIndex) != null)
        GetColDropDownFilterBox(colIndex).FilterCriteria = filterCriteria;
    }

    internal string GetColFilterAsString(int index)
    {
      // A column without a box and a column with empty criteria both give an empty string, which
      // SetColFilterAsString turns back into empty criteria.
      iGFilterCriteria filterCriteria = GetColFilterCriteria(index);
      if (filterCriteria == null || filterCriteria.IsEmpty)
        return string.Empty;
      else
      {
        MemoryStream memStream = new MemoryStream();
        BinaryFormatter binFormatter = new BinaryFormatter();
        binFormatter.Serialize(memStream, filterCriteria);
        // The serialized bytes are returned as base64, so the value fits in an XML element or a
        // List of strings.
        return Convert.ToBase64String(memStream.GetBuffer());
      }
    }

    internal void SetColFilterAsString(int index, string value)
    {
      iGFilterCriteria tempFilterCriteria;
      // An empty or null string restores criteria that show all rows.
      if (string.IsNullOrEmpty(value))
        tempFilterCriteria = new iGAutoFilterManager.iGFilterCriteria();
      else
      {
        BinaryFormatter binFormatter = new BinaryFormatter();
        binFormatter.Binder = new FilterCriteriaBinder();
        MemoryStream memStream = new MemoryStream(Convert.FromBase64String(value)); // Decode into a byte array and save into a memory stream
        // Deserialization checks each type name through FilterCriteriaBinder, which throws on a
        // name that is not allowed.
        tempFilterCriteria = (iGFilterCriteria)binFormatter.Deserialize(memStream);
      }
      SetColFilterCriteria(index, tempFilterCriteria);
    }

    /// <summary>
    /// Restricts the types read from a stored filter to those a filter criteria consists of
    /// </summary>
    private sealed class FilterCriteriaBinder : SerializationBinder
    {
      /// <summary>
      /// Throws for any type name that is not allowed. Returning null then lets the formatter load
      /// the named type in its usual way.
      /// </summary>
      public override Type BindToType(string assemblyName, string typeName)
      {
        if (!IsAllowedType(typeName))
          throw new SerializationException("Unexpected type in filter data: " + typeName);
        return null;
      }

      private static bool IsAllowedType(string typeName)
      {
        if (typeName == null)
          return false;
        // Nested types of this manager are allowed, such as iGFilterCriteria and
        // iGCustomFilterCondition.
        if (typeName.StartsWith(typeof(iGAutoFilterManager).FullName + "+", StringComparison.Ordinal))
          return true;

        // Generic arguments are cut off before the name is checked. Example:
        // "System.Collections.Generic.SortedDictionary`2[[...]]" becomes
        // "System.Collections.Generic.SortedDictionary`2".
        string baseName = typeName;
        int genericArgsPos = baseName.IndexOf('[');
        if (genericArgsPos >= 0)
          baseName = baseName.Substring(0, genericArgsPos);
        // These System names are refused even though their namespace would pass the check below.
        if (baseName == "System.DelegateSerializationHolder" ||
            baseName == "System.UnitySerializationHolder" ||
            baseName.StartsWith("System.Collections.Generic.ComparisonComparer", StringComparison.Ordinal))
          return false;

        int lastDotPos = baseName.LastIndexOf('.');
        string typeNamespace = lastDotPos < 0 ? string.Empty : baseName.Substring(0, lastDotPos);
        // Otherwise only the System, System.Collections.Generic and System.Globalization
        // namespaces pass; "System.IO.FileInfo", for example, is refused.
        return typeNamespace == "System" ||
               typeNamespace == "System.Collections.Generic" ||
               typeNamespace == "System.Globalization";
      }
    }

    #region Setup / cleanup - Attach / Detach

    private void Attach()
    {
      #region Grid initialization

      // The core must exist before the columns are set up, because each new iGDropDownFilterBox
      // receives it.
      fFilterBoxCore = new iGFilterBoxCore(this, fGrid);

      fGrid.BeginUpdate();
      foreach (iGCol col in fGrid.Cols)
        SetupGridCol(col.Index);
      fGrid.EndUpdate();

      #endregion
      #region Attach to events

      fGrid.ColsAdded += new iGColSetChangeEventHandler(Grid_ColsAdded);
      fGrid.ColsRemoving += new iGColSetChangeEventHandler(Grid_ColsRemoving);
      fGrid.AfterCommitEdit += new iGAfterCommitEditEventHandler(Grid_AfterCommitEdit);
      fGrid.CustomDrawColHdrComboButton += new iGCustomDrawComboButtonEventHandler(Grid_CustomDrawColHdrComboButton);
      fGrid.RequestColHdrElemControlToolTipText += new iGRequestElemControlToolTipTextEventHandler(Grid_RequestColHdrElemControlToolTipText);

      #endregion
    }

    private void Detach()
    {
      #region Detach from events

      // The core is disposed and cleared first. The columns then lose their boxes, and every row
      // is shown again, so the grid looks unfiltered.
      fFilterBoxCore.Dispose();
      fFilterBoxCore = null;

      fGrid.ColsAdded -= new iGColSetChangeEventHandler(Grid_ColsAdded);
      fGrid.ColsRemoving -= new iGColSetChangeEventHandler(Grid_ColsRemoving);
      fGrid.AfterCommitEdit -= new iGAfterCommitEditEventHandler(Grid_AfterCommitEdit);
      fGrid.CustomDrawColHdrComboButton -= new iGCustomDrawComboButtonEventHandler(Grid_CustomDrawColHdrComboButton);
      fGrid.RequestColHdrElemControlToolTipText -= new iGRequestElemControlToolTipTextEventHandler(Grid_RequestColHdrElemControlToolTipText);

      #endregion
      #region Clean up grid

      fGrid.BeginUpdate();
      foreach (iGCol col in fGrid.Cols)
        CleanupGridCol(col.Index);
      foreach (iGRow row in fGrid.Rows)
        row.Visible = true;
      fGrid.EndUpdate();

      #endregion
    }
    #endregion
    #region Set up / Clean up grid column

    private iGDropDownFilterBox GetColDropDownFilterBox(int colIndex)
    {
      // The cast assumes that only this manager puts objects into the DropDownControl of header
      // row 0.
      return (iGDropDownFilterBox)fGrid.Header.Cells[0, colIndex].DropDownControl;
    }

    private void SetColDropDownFilterBox(int colIndex, iGDropDownFilterBox dropDownFilterBox)
    {
      fGrid.Header.Cells[0, colIndex].DropDownControl = dropDownFilterBox;
    }

    private void SetupGridCol(int colIndex)
    {
      iGCreateColAutoFilterEventArgs createColAutoFilterArgs = new iGCreateColAutoFilterEventArgs(colIndex);
      // A CreateColAutoFilter handler can set DoDefault to false to leave a column without a
      // filter box.
      OnCreateColAutoFilter(createColAutoFilterArgs);
      if (createColAutoFilterArgs.DoDefault)
        SetColDropDownFilterBox(colIndex, new iGDropDownFilterBox(this, fGrid, fFilterBoxCore));
    }

    private void CleanupGridCol(int colIndex)
    {
      if (GetColDropDownFilterBox(colIndex) != null)
        SetColDropDownFilterBox(colIndex, null);
    }
    #endregion
    #region Grid event handlers

    private void Grid_ColsAdded(object sender, iGColSetChangeEventArgs e)
    {
      // Example: ColIndex 3 with ColCount 2 sets up columns 3 and 4.
      for (int colIndex = e.ColIndex; colIndex <= e.ColIndex + e.ColCount - 1; colIndex++)
        SetupGridCol(colIndex);
    }

    private void Grid_ColsRemoving(object sender, iGColSetChangeEventArgs e)
    {
      for (int colIndex = e.ColIndex; colIndex <= e.ColIndex + e.ColCount - 1; colIndex++)
        CleanupGridCol(colIndex);
    }

    private void Grid_AfterCommitEdit(object sender, iGAfterCommitEditEventArgs e)
    {
      // Only the current row is checked again after an edit; other rows keep their visibility.
      if (fReapplyFilterAfterEditing)
        ReapplyFilterToRow(fGrid.CurRow);
    }

    private void Grid_RequestColHdrElemControlToolTipText(object sender, iGRequestElemControlToolTipTextEventArgs e)
    {
      // The header tooltip summarises the column's criteria through GetToolTipText.
      if (e.RowIndex == TARGET_GRID_HEADER_FILTER_ROW)
        e.Text = GetColFilterCriteria(e.ColIndex).GetToolTipText(this);
    }

    #endregion

    internal void CheckAFMAttachedToGrid()
    {
      if (fGrid == null)
        throw new System.NullReferenceException("The AutoFilterManager isn't attached to a grid.");
    }

    internal void RecreateToolStripRenderer()
    {
      fToolStripRenderer = new AFMToolStripRenderer(FilterBoxColors.ToolStripColorTable);
    }

    #region Grid Evaluation Methods

    /// <summary>
    /// Turns a check cell's value into the status text used as an item key. A bool maps directly. A
    /// CheckState counts Indeterminate as Checked unless the cell is three-state. A number maps 0
    /// to unchecked, 2 in three-state cells to indeterminate, and anything else to checked. A null
    /// value converts to 0 and reads as unchecked, and a value that cannot be converted reads as
    /// checked.
    /// </summary>
    internal string GetCheckBoxStatusStr(iGCell cell)
    {
      string statusStr = fUIStrings.ItemList.CheckBoxUnchecked;
      if (cell.Value is bool)
        if ((bool)cell.Value)
          statusStr = fUIStrings.ItemList.CheckBoxChecked;
        else
          statusStr = fUIStrings.ItemList.CheckBoxUnchecked;
      else
        if (cell.Value is CheckState)
        {
          CheckState enumCheckState = (CheckState)cell.Value;
          if (enumCheckState == CheckState.Indeterminate &&
              (cell.EffectiveTypeFlags & iGCellTypeFlags.ThreeState) == 0x0)
            enumCheckState = CheckState.Checked;
          switch (enumCheckState)
          {
            case CheckState.Checked:
              statusStr = fUIStrings.ItemList.CheckBoxChecked;
              break;
            case CheckState.Unchecked:
              statusStr = fUIStrings.ItemList.CheckBoxUnchecked;
              break;
            case CheckState.Indeterminate:
              statusStr = fUIStrings.ItemList.CheckBoxIndeterminate;
              break;
          }
        }
        else
          try
          {
            double doubleValue = Convert.ToDouble(cell.Value);
            if (doubleValue == 0)
              statusStr = fUIStrings.ItemList.CheckBoxUnchecked;
            else
              if (doubleValue == 2 &&
                  (cell.EffectiveTypeFlags & iGCellTypeFlags.ThreeState) == iGCellTypeFlags.ThreeState)
                statusStr = fUIStrings.ItemList.CheckBoxIndeterminate;
              else
                statusStr = fUIStrings.ItemList.CheckBoxChecked;
          }
          catch
          {
            statusStr = fUIStrings.ItemList.CheckBoxChecked;
          }
      return statusStr;
    }

    private iGAFMValueType GetCellValueAFMType(object val)
    {
      // Every built-in numeric type counts as Number and DateTime counts as Date. Everything else,
      // including null and strings holding digits, counts as Text.
      if ((val is int) || (val is long) || (val is float) || (val is double) ||
          (val is byte) || (val is sbyte) || (val is short) || (val is ushort) ||
          (val is uint) || (val is ulong) || (val is decimal))
        return iGAFMValueType.Number;
      if (val is DateTime)
        return iGAFMValueType.Date;
      else
        return iGAFMValueType.Text;
    }
    #endregion

    #region Apply filter box settings
    internal void CheckApplyFilterBoxSettings(FilterBoxSettings settings)
    {
      // Does nothing while no grid is attached, since there is no core then.
      if (fGrid == null)
        return;

      foreach (iGCol col in fGrid.Cols)
        if (GetColDropDownFilterBox(col.Index) != null)
          switch (settings)
          {
            case FilterBoxSettings.FilterBoxStyle:
              break;
            case FilterBoxSettings.MainColors:
              fFilterBoxCore.ApplyMainColorSettings();
              break;
            case FilterBoxSettings.ToolStripColors:
              fFilterBoxCore.ApplyToolStripColorSettings();
              break;
            case FilterBoxSettings.Font:
              fFilterBoxCore.ApplyFontSettings();
              fFilterBoxCore.AutoSizeContainer();
              break;
            case FilterBoxSettings.UIStrings:
              fFilterBoxCore.ApplyUIStrings();
              fFilterBoxCore.AutoSizeContainer();
              break;
          }
    }
    #endregion

    internal void ShowFilterBox(int colIndex)
    {
      // Opens the box by starting header editing of the filter row, which makes the grid show that
      // column's drop-down control.
      fGrid.RequestEditColHdr(TARGET_GRID_HEADER_FILTER_ROW, colIndex);
    }

    internal void CloseFilterBox()
    {
      fGrid.CancelEditColHdr();
    }

    #region Event propagation

    [Category("Action"),
    Description("Occurs when the target grid is filtered.")]
    public event iGFilterAppliedEventHandler FilterApplied;
    protected virtual void OnFilterApplied(iGFilterAppliedEventArgs e)
    {
      if (FilterApplied != null)
        FilterApplied(this, e);
    }

    private void RaiseFilterAppliedEvent()
    {
      iGFilterAppliedEventArgs filterAppliedArgs = new iGFilterAppliedEventArgs(fFilteredRowCount, fProcessedRowCount);
      OnFilterApplied(filterAppliedArgs);
    }

    [Category("Action"),
    Description("Occurs when the filter box is closed.")]
    public event EventHandler FilterBoxClosed;
    protected virtual void OnFilterBoxClosed(EventArgs e)
    {
      if (FilterBoxClosed != null)
        FilterBoxClosed(this, e);
    }

    [Category("Setup"),
     Description("Occurs when AutoFilterManager is about to create the filter button for a column.")]
    public event iGCreateColAutoFilterEventHandler CreateColAutoFilter;
    protected virtual void OnCreateColAutoFilter(iGCreateColAutoFilterEventArgs e)
    {
      if (CreateColAutoFilter != null)
        CreateColAutoFilter(this, e);
    }

    #endregion
    /// <summary>
    /// Static fields shared by all managers, read and changed by the OK handler in iGFilterBoxCore.
    /// </summary>
    internal static int fMouseCaptureCounter = 0,
                        fMouseCaptureLimit = 7;
    #endregion
    #endregion
    #region iGAutoFilterManager - Public methods

    #region iGAutoFilterManager - Filter - Apply/Clear

    /// <summary>
    /// Resets both counters, filters every row, regroups when grouping is active, and raises
    /// FilterApplied with the new counts.
    /// </summary>
    public void ReapplyFilter()
    {
      CheckAFMAttachedToGrid();

      fGrid.BeginUpdate();

      fFilteredRowCount = 0;
      fProcessedRowCount = 0;

      bool treeFilterMode = fGrid.TreeCol != null;

      ApplyFilter(treeFilterMode);

      #region Apply (Re-Group) Grouping

      if (fGrid.GroupObject.Count > 0)
        fGrid.Group();
      #endregion

      fGrid.EndUpdate();

      RaiseFilterAppliedEvent();
    }

    /// <summary>
    /// Walks the rows bottom-up. In tree mode, a visible row shows all its following descendants,
    /// and the parents met later on the way up are forced visible. Example: A (level 0), B (1), C
    /// (2) with only C matching. C sets the handled level to 1, B is shown and the level drops to
    /// 0, then A is shown and tracking stops.
    /// </summary>
    private void ApplyFilter(bool treeFilterMode)
    {
      bool filteredRowsAfterParentRowsInTreeMode = false;
      int handledTreeLevelInTreeMode = 0;

      for (int rowIterator = fGrid.Rows.Count - 1; rowIterator >= 0; rowIterator--)
      {
        // Frozen rows are at the top, so the upward walk can stop at the first frozen index unless
        // they are processed too.
        if (!fProcessFrozenRows && rowIterator < fGrid.FrozenArea.RowCount)
          break;

        iGRow row = fGrid.Rows[rowIterator];
        if (row.Type == iGRowType.Normal)
        {
          InternalApplyFilterToRow(row);
          fProcessedRowCount++;
          if (row.Visible)
          {
            fFilteredRowCount++;

            if (treeFilterMode)
            {
              int rowLevel = row.Level,
                  childRowIterator;
              filteredRowsAfterParentRowsInTreeMode = true;
              handledTreeLevelInTreeMode = rowLevel - 1;
              // Descendants were processed earlier in the upward walk and may be hidden, so a
              // visible parent reveals its whole subtree, up to the next row at its own level or
              // above.
              for (childRowIterator = rowIterator + 1; childRowIterator <= fGrid.Rows.Count - 1; childRowIterator++)
              {
                iGRow childRow = fGrid.Rows[childRowIterator];
                if (childRow.Level <= rowLevel)
                  break;
                childRow.Visible = true;
              }
            }
          }
          else
            if (treeFilterMode)
              if (filteredRowsAfterParentRowsInTreeMode && row.Level == handledTreeLevelInTreeMode)
              {
                row.Visible = true;
                if (handledTreeLevelInTreeMode > 0)
                  handledTreeLevelInTreeMode--;
                else
                  filteredRowsAfterParentRowsInTreeMode = false;
              }
        }
      }
    }

    public void ReapplyFilterToRow(int index)
    {
      CheckAFMAttachedToGrid();

      ReapplyFilterToRow(fGrid.Rows[index]);
    }

    public void ReapplyFilterToRow(string key)
    {
      CheckAFMAttachedToGrid();

      ReapplyFilterToRow(fGrid.Rows[key]);
    }

    public void ReapplyFilterToRow(iGRow row)
    {
      CheckAFMAttachedToGrid();

      // The filtered count changes only by the row's change in visibility; ProcessedRowCount stays
      // the same.
      bool oldVisible = row.Visible;
      InternalApplyFilterToRow(row);
      if (oldVisible && !row.Visible)
        fFilteredRowCount--;
      else
        if (!oldVisible && row.Visible)
          fFilteredRowCount++;

      RaiseFilterAppliedEvent();
    }

    private void InternalApplyFilterToRow(iGRow row)
    {
      bool visible = true;
      // A row stays visible only when every column with non-empty criteria accepts it, and testing
      // stops at the first column that rejects it.
      foreach (iGCol col in fGrid.Cols)
      {
        iGFilterCriteria filterCriteria = GetColFilterCriteria(col.Index);
        if ((filterCriteria != null) && (!filterCriteria.IsEmpty))
          if (!DoesCellMeetFilter(row.Index, col.Index, filterCriteria))
          {
            visible = false;
            break;
          }
      }
      row.Visible = visible;
    }

    private bool DoesCellMeetFilter(int rowIndex, int colIndex, iGFilterCriteria filterCriteria)
    {
      iGCell cell = fGrid.Cells[rowIndex, colIndex];
      switch (cell.EffectiveType)
      {
        case iGCellType.Check:
          // Check cells are matched only by status text in SelectedItems[0], the Check slot;
          // custom conditions are never applied to them.
          return filterCriteria.SelectedItems[0].ContainsKey(GetCheckBoxStatusStr(cell));
        case iGCellType.Text:
          // A text cell that is among the listed items passes at once, because items and
          // conditions are combined with OR.
          if (filterCriteria.SelectedItems[(int)GetCellValueAFMType(cell.Value)].ContainsKey(cell.Text.Trim()))
            return true;

          // And needs every condition to hold, and Or needs one. Without conditions, or when no Or
          // condition matches, the cell fails. Cell types other than Check and Text always fail.
          if (filterCriteria.CustomFilterConditions.Count > 0)
            switch (filterCriteria.CustomFilterOperator)
            {
              case iGRuleUnionOperator.And:
                foreach (iGCustomFilterCondition filterCondition in filterCriteria.CustomFilterConditions)
                  if (!CheckCustomFilterForCell(cell, filterCondition))
                    return false;
                return true;
              case iGRuleUnionOperator.Or:
                foreach (iGCustomFilterCondition filterCondition in filterCriteria.CustomFilterConditions)
                  if (CheckCustomFilterForCell(cell, filterCondition))
                    return true;
                break;
            }
          break;
      }
      return false;
    }

    private bool CheckCustomFilterForCell(iGCell cell, iGCustomFilterCondition condition)
    {
      // The text operators ignore case with the current culture. Equals and DoesNotEqual compare
      // DateTime cells by value, and both are false when the parameter was not parsed as a date.
      switch(condition.FilterOp)
      {
        case iGCustomFilterOperator.Contains:
          return (cell.Text.IndexOf(condition.FilterParm, StringComparison.CurrentCultureIgnoreCase) != -1);
        case iGCustomFilterOperator.DoesNotContain:
          return (cell.Text.IndexOf(condition.FilterParm, StringComparison.CurrentCultureIgnoreCase) == -1);
        case iGCustomFilterOperator.StartsWith:
          return cell.Text.StartsWith(condition.FilterParm, StringComparison.CurrentCultureIgnoreCase);
        case iGCustomFilterOperator.DoesNotStartWith:
          return !(cell.Text.StartsWith(condition.FilterParm, StringComparison.CurrentCultureIgnoreCase));
        case iGCustomFilterOperator.EndsWith:
          return cell.Text.EndsWith(condition.FilterParm, StringComparison.CurrentCultureIgnoreCase);
        case iGCustomFilterOperator.DoesNotEndWith:
          return !(cell.Text.EndsWith(condition.FilterParm, StringComparison.CurrentCultureIgnoreCase));
        case iGCustomFilterOperator.Equals:
          if (GetCellValueAFMType(cell.Value) == iGAFMValueType.Date)
            return (condition.FilterParmAsDate != null && (((DateTime)cell.Value) == ((DateTime)condition.FilterParmAsDate)));
          else
            return (string.Compare(cell.Text, condition.FilterParm, true) == 0);
        case iGCustomFilterOperator.DoesNotEqual:
          if (GetCellValueAFMType(cell.Value) == iGAFMValueType.Date)
            return (condition.FilterParmAsDate != null && (((DateTime)cell.Value) != ((DateTime)condition.FilterParmAsDate)));
          else
            return (string.Compare(cell.Text, condition.FilterParm, true) != 0);
        case iGCustomFilterOperator.GreaterThan:
          return CheckGreaterOrLessCondition(cell, condition,
            delegate(long arg1, long arg2) { return arg1 > arg2; },
            delegate(decimal arg1, decimal arg2) { return arg1 > arg2; },
            delegate(float arg1, float arg2) { return arg1 > arg2; },
            delegate(double arg1, double arg2) { return arg1 > arg2; },
            delegate(DateTime arg1, DateTime arg2) { return arg1 > arg2; },
            delegate(string arg1, string arg2) { return string.Compare(arg1, arg2, true) > 0; });
        case iGCustomFilterOperator.GreaterThanOrEqualTo:
          return CheckGreaterOrLessCondition(cell, condition,
            delegate(long arg1, long arg2) { return arg1 >= arg2; },
            delegate(decimal arg1, decimal arg2) { return arg1 >= arg2; },
            delegate(float arg1, float arg2) { return arg1 >= arg2; },
            delegate(double arg1, double arg2) { return arg1 >= arg2; },
            delegate(DateTime arg1, DateTime arg2) { return arg1 >= arg2; },
            delegate(string arg1, string arg2) { return string.Compare(arg1, arg2, true) >= 0; });
        case iGCustomFilterOperator.LessThan:
          return CheckGreaterOrLessCondition(cell, condition,
            delegate(long arg1, long arg2) { return arg1 < arg2; },
            delegate(decimal arg1, decimal arg2) { return arg1 < arg2; },
            delegate(float arg1, float arg2) { return arg1 < arg2; },
            delegate(double arg1, double arg2) { return arg1 < arg2; },
            delegate(DateTime arg1, DateTime arg2) { return arg1 < arg2; },
            delegate(string arg1, string arg2) { return string.Compare(arg1, arg2, true) < 0; });
        case iGCustomFilterOperator.LessThanOrEqualTo:
          return CheckGreaterOrLessCondition(cell, condition,
            delegate(long arg1, long arg2) { return arg1 <= arg2; },
            delegate(decimal arg1, decimal arg2) { return arg1 <= arg2; },
            delegate(float arg1, float arg2) { return arg1 <= arg2; },
            delegate(double arg1, double arg2) { return arg1 <= arg2; },
            delegate(DateTime arg1, DateTime arg2) { return arg1 <= arg2; },
            delegate(string arg1, string arg2) { return string.Compare(arg1, arg2, true) <= 0; });
      }
      return false;
    }

    private delegate bool CompareLong(long arg1, long arg2);
    private delegate bool CompareDecimal(decimal arg1, decimal arg2);
    private delegate bool CompareSingle(float arg1, float arg2);
    private delegate bool CompareDouble(double arg1, double arg2);
    private delegate bool CompareDate(DateTime arg1, DateTime arg2);
    private delegate bool CompareString(string arg1, string arg2);

    private bool CheckGreaterOrLessCondition(iGCell cell, iGCustomFilterCondition condition,
     CompareLong funcCompLong, CompareDecimal funcCompDecimal, CompareSingle funcCompSingle,
     CompareDouble funcCompDouble, CompareDate funcCompDate, CompareString funcCompString)
    {
      object val = cell.Value;
      // The cell's value type chooses the comparison. Integers up to uint go through long, decimal
      // and ulong through decimal, then float, double and DateTime. Anything else compares text,
      // ignoring case. When the parameter did not parse into the needed type, the result is false.
      // Example: an int cell holding 5 with the parameter "3" passes GreaterThan.
      if ((val is int) || (val is long) || (val is byte) || (val is sbyte) || (val is short) || (val is ushort) || (val is uint))
        return (condition.FilterParmAsLong != null && funcCompLong((long)Convert.ToInt64(val), (long)condition.FilterParmAsLong));
      if ((val is decimal) || (val is ulong))
        return (condition.FilterParmAsDecimal != null && funcCompDecimal((decimal)Convert.ToDecimal(val), (decimal)condition.FilterParmAsDecimal));
      if (val is float)
        return (condition.FilterParmAsSingle != null && funcCompSingle((float)Convert.ToSingle(val), (float)condition.FilterParmAsSingle));
      if (val is double)
        return (condition.FilterParmAsDouble != null && funcCompDouble((double)Convert.ToDouble(val), (double)condition.FilterParmAsDouble));
      if (val is DateTime)
        return (condition.FilterParmAsDate != null && funcCompDate((DateTime)Convert.ToDateTime(val), (DateTime)condition.FilterParmAsDate));
      return funcCompString((string)cell.Text, (string)condition.FilterParm);
    }

    public void ClearFilter()
    {
      CheckAFMAttachedToGrid();

      fGrid.BeginUpdate();

      // Every column with a box gets new empty criteria, and every normal row is shown, skipping
      // frozen rows unless ProcessFrozenRows is set.
      foreach (iGCol col in fGrid.Cols)
        SetColFilterCriteria(col.Index, new iGFilterCriteria());

      for (int rowIterator = fGrid.Rows.Count - 1; rowIterator >= 0; rowIterator--)
      {
        if (!fProcessFrozenRows && rowIterator < fGrid.FrozenArea.RowCount)
          break;
        iGRow row = fGrid.Rows[rowIterator];
        if (row.Type == iGRowType.Normal)
          row.Visible = true;
      }

      // All processed rows now count as visible; the processed count itself comes from the last
      // ReapplyFilter.
      fFilteredRowCount = fProcessedRowCount;

      #region Apply (Re-Group) Grouping

      if (fGrid.GroupObject.Count > 0)
        fGrid.Group();
      #endregion

      fGrid.EndUpdate();

      RaiseFilterAppliedEvent();
    }
    #endregion
    #region iGAutoFilterManager - Filter - Save/Restore

    public void SaveFilterToMemory(string presetName)
    {
      CheckAFMAttachedToGrid();

      // Keeps one string per column in column order under the preset name, overwriting an earlier
      // preset of the same name.
      List<string> newFilterPreset = new List<string>();
      foreach (iGCol col in fGrid.Cols)
        newFilterPreset.Add(GetColFilterAsString(col.Index));

      fSavedFilters[presetName] = newFilterPreset;
    }

    public void RestoreFilterFromMemory(string presetName)
    {
      CheckAFMAttachedToGrid();

      List<string> filterPreset = (List<string>)fSavedFilters[presetName];
      // The preset's strings are read by column index, so the grid needs at least as many columns
      // as when it was saved.
      foreach (iGCol col in fGrid.Cols)
        SetColFilterAsString(col.Index, filterPreset[col.Index]);
      ReapplyFilter();
    }

    public void SaveFilterToFile(string fileName)
    {
      CheckAFMAttachedToGrid();

      // Writes an AutoFilter root with signature and version attributes and one Column element per
      // column, holding the index attribute and the base64 criteria text.
      XmlTextWriter xtw = new XmlTextWriter(fileName, Encoding.UTF8);

      xtw.WriteStartDocument(true);

      xtw.Formatting = Formatting.Indented;
      xtw.Indentation = 2;

      xtw.WriteStartElement("AutoFilter");
      xtw.WriteAttributeString("signature", "iGrid.NET.AutoFilter");
      xtw.WriteAttributeString("version", "1.0");
      foreach (iGCol col in fGrid.Cols)
      {
        xtw.WriteStartElement("Column");
        xtw.WriteAttributeString("index", col.Index.ToString());
        xtw.WriteString(GetColFilterAsString(col.Index));
        xtw.WriteEndElement();
      }

      xtw.WriteEndDocument();
      xtw.Close();
    }

    public void RestoreFilterFromFile(string fileName)
    {
      CheckAFMAttachedToGrid();

      try
      {
        XmlDocument xDoc = new XmlDocument();
        // A null resolver keeps the loader from fetching external DTDs or entities.
        xDoc.XmlResolver = null;
        using (FileStream fs = new FileStream(fileName, FileMode.Open, FileAccess.Read))
          xDoc.Load(fs);

        XmlNodeList columns = xDoc.GetElementsByTagName("Column");
        foreach (XmlNode cell in columns)
        {
          int ColIndex = int.Parse(cell.Attributes["index"].InnerText);
          SetColFilterAsString(ColIndex, cell.InnerText);
        }
        // Every column element is restored before ReapplyFilter runs once. When an exception stops
        // the loop, the columns already restored keep their new criteria, the filter is not
        // reapplied, and a message box shows the error text.
        ReapplyFilter();
      }
      catch (Exception ex)
      {
        MessageBox.Show(fUIStrings.Dialogs.AutoFilterFileLoadError + Environment.NewLine + Environment.NewLine + ex.Message,
                        fUIStrings.Dialogs.MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }
    #endregion

    #endregion
  }
}
