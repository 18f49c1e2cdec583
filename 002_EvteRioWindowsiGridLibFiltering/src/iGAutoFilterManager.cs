/*
 * Declares the component itself: the index constants shared by the filter box code, the state kept
 * per manager, the enums, and the serializable criteria and condition classes that store each
 * column's filter. iGFilterCriteria also builds the header tooltip text and decides whether a
 * filter counts as empty. GetCustomFilterOperatorText maps operators to UIStrings texts. The
 * constructors run Initialize, and Dispose detaches from the grid.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Collections;
using System.Collections.Generic;
using System.Text;
using System.ComponentModel.Design;
using EvteRio.Windows.iGridLib.iGInternalInfrastructure;
using System.Drawing.Drawing2D;

namespace EvteRio.Windows.iGridLib.Filtering
{
  [Description("AutoFilter add-on for iGrid.NET"),
  DefaultProperty("Grid"),
  DefaultEvent("FilterApplied"),
  ToolboxItem(true),
  ToolboxBitmap(typeof(iGAutoFilterManager), @"Resources.Toolbox.iGAutoFilterManager.bmp")]
  public partial class iGAutoFilterManager : Component
  {
    #region iGAutoFilterManager - Internal data

    internal const string cDesignTimeAssembly = "EvteRio.Windows.iGridLib.Design.10.1.22.net4, Version=10.1.22.0";

    #region Definitions of some row and column indexes in the target grid and in the filter box grids

    /// <summary>
    /// Filter buttons and boxes live in header row 0 of the target grid.
    /// </summary>
    private const int TARGET_GRID_HEADER_FILTER_ROW = 0;

    /// <summary>
    /// These indexes must match the order in which iGFilterBoxCore adds its grid columns and the
    /// Select All row.
    /// </summary>
    private const int GRID_ITEM_LIST_COL_CHK = 0,
                      GRID_ITEM_LIST_COL_USER_TEXT = 1,
                      GRID_ITEM_LIST_COL_FILTER_TEXT = 2,
                      GRID_ITEM_LIST_COL_VALUE_TYPE = 3,
                      GRID_ITEM_LIST_COL_VALUE_SORT = 4,
                      GRID_ITEM_LIST_SPECIAL_ROWS = 1,
                      GRID_ITEM_LIST_ROW_SELECT_ALL = 0,
                      GRID_CUSTOM_FILTER_COL_OP = 0,
                      GRID_CUSTOM_FILTER_COL_PARM = 1,
                      GRID_CUSTOM_FILTER_COL_DATEPICK = 2,
                      GRID_CUSTOM_FILTER_COL_REMOVE = 3;

    #endregion

    private iGrid fGrid;
    private bool fReapplyFilterAfterEditing;
    private bool fProcessFrozenRows;
    private bool fShowInterfaceTips;
    private AFMToolStripRenderer fToolStripRenderer;
    private iGFilterBoxCore fFilterBoxCore;
    private bool fDisposed;
    /// <summary>
    /// Both counters stay at -1 until the first ReapplyFilter.
    /// </summary>
    private int fFilteredRowCount = -1;
    private int fProcessedRowCount = -1;
    /// <summary>
    /// Maps preset names to a List&lt;string&gt; with one base64 criteria string per column.
    /// </summary>
    private readonly Hashtable fSavedFilters = new Hashtable();

    #region iGAutoFilterManager - Supporting types

    internal enum FilterBoxSettings
    {
      MainColors,
      ToolStripColors,
      Font,
      UIStrings,
      FilterBoxStyle
    }

    /// <summary>
    /// Each value is also an index into SelectedItems and sets the group order in the item list.
    /// Check must stay 0, because DoesCellMeetFilter reads SelectedItems[0] for check cells.
    /// </summary>
    private enum iGAFMValueType
    {
      Check,
      Text,
      Number,
      Date
    }

    internal enum iGRuleUnionOperator
    {
      And,
      Or
    }

    /// <summary>
    /// The order sets the index into fOperatorImages, the grouping in pairs in the operator menu,
    /// and the numbers stored in serialized criteria.
    /// </summary>
    internal enum iGCustomFilterOperator
    {
      Equals,
      DoesNotEqual,
      GreaterThan,
      GreaterThanOrEqualTo,
      LessThan,
      LessThanOrEqualTo,
      Contains,
      DoesNotContain,
      StartsWith,
      DoesNotStartWith,
      EndsWith,
      DoesNotEndWith
    }

    /// <summary>
    /// Serialized with BinaryFormatter, so every field type must also pass FilterCriteriaBinder.
    /// </summary>
    [Serializable]
    internal class iGFilterCriteria
    {
      /// <summary>
      /// One dictionary per iGAFMValueType. Its key is the trimmed display text and its value the
      /// raw value used for sorting.
      /// </summary>
      public SortedDictionary<string, object>[] SelectedItems;
      /// <summary>
      /// True means every item is selected. IsEmpty then reports empty, even when conditions exist.
      /// </summary>
      public bool SelectAllItems = true;
      public iGRuleUnionOperator CustomFilterOperator;
      public List<iGCustomFilterCondition> CustomFilterConditions = new List<iGCustomFilterCondition>();

      public iGFilterCriteria()
      {
        SelectedItems = new SortedDictionary<string, object>[cAFMValueTypesMax + 1];
        for (int i = 0; i <= cAFMValueTypesMax; i++)
          SelectedItems[i] = new SortedDictionary<string, object>(StringComparer.CurrentCultureIgnoreCase);
      }

      public string GetToolTipText(iGAutoFilterManager afm)
      {
        iGUIStrings UIStrings = afm.UIStrings;

        if (IsEmpty)
          return UIStrings.FilterToolTip.ShowingAll;

        // Example: items "a" and "b" with one condition give the In text plus "a; b" in quotes, a
        // line break, then the Or text and the condition.
        string itemsString = string.Empty;
        StringBuilder itemsStringBuilder = new StringBuilder();
        bool maxStringLengthReached = false;
        foreach (var selItemCol in SelectedItems)
        {
          foreach (var selItem in selItemCol)
          {
            // The item list is cut once it reaches 120 characters, and "; ..." is added.
            if (itemsStringBuilder.Length >= 120)
            {
              itemsStringBuilder.Append("; ...");
              maxStringLengthReached = true;
              break;
            }
            if (itemsStringBuilder.Length > 0)
              itemsStringBuilder.Append("; ");
            if (string.IsNullOrEmpty(selItem.Key))
              itemsStringBuilder.Append(UIStrings.ItemList.BlankItem);
            else
              itemsStringBuilder.Append(selItem.Key);
          }
          if (maxStringLengthReached)
            break;
        }
        if (itemsStringBuilder.Length > 0)
          itemsString = UIStrings.FilterToolTip.OperatorIn + " \"" + itemsStringBuilder.ToString() + "\"";

        if (CustomFilterConditions.Count > 0)
        {
          StringBuilder customConditionsStringBuilder = new StringBuilder();
          foreach (iGCustomFilterCondition custFilterCond in CustomFilterConditions)
          {
            if (customConditionsStringBuilder.Length > 0)
            {
              customConditionsStringBuilder.Append(" ");
              switch (CustomFilterOperator)
              {
                case iGRuleUnionOperator.And:
                  customConditionsStringBuilder.Append(UIStrings.FilterToolTip.OperatorAnd);
                  break;
                case iGRuleUnionOperator.Or:
                  customConditionsStringBuilder.Append(UIStrings.FilterToolTip.OperatorOr);
                  break;
              }
              customConditionsStringBuilder.Append(" ");
            }
            customConditionsStringBuilder.Append(afm.GetCustomFilterOperatorText(custFilterCond.FilterOp, false));
            customConditionsStringBuilder.Append(" \"");
            customConditionsStringBuilder.Append(custFilterCond.FilterParm);
            customConditionsStringBuilder.Append("\"");
          }

          if (string.IsNullOrEmpty(itemsString))
            itemsString = customConditionsStringBuilder.ToString();
          else
          {
            // Items and conditions are joined with Or, matching DoesCellMeetFilter. Two or more
            // conditions are put in parentheses.
            itemsString += " " + Environment.NewLine + UIStrings.FilterToolTip.OperatorOr;
            if (CustomFilterConditions.Count == 1)
              itemsString += " " + customConditionsStringBuilder.ToString();
            else
              itemsString += " (" + customConditionsStringBuilder.ToString() + ")";
          }
        }
        return itemsString;
      }

      public bool IsEmpty
      {
        get
        {
          // Criteria with everything selected count as empty, and so do criteria with no items and
          // no conditions; callers then skip the column.
          if (SelectAllItems)
            return true;
          else
          {
            bool notEmpty = false;
            foreach (SortedDictionary<string, object> col in SelectedItems)
              if (col.Count > 0)
              {
                notEmpty = true;
                break;
              }
            return !notEmpty && CustomFilterConditions.Count == 0;
          }
        }
      }
    }

    [Serializable]
    internal class iGCustomFilterCondition
    {
      public iGCustomFilterOperator FilterOp;
      public string FilterParm;
      /// <summary>
      /// Filled only when the parameter text parses into that type. Null makes any comparison
      /// needing that type fail.
      /// </summary>
      public long? FilterParmAsLong;
      public decimal? FilterParmAsDecimal;
      public float? FilterParmAsSingle;
      public double? FilterParmAsDouble;
      public DateTime? FilterParmAsDate;
    }

    /// <summary>
    /// The highest value of each enum: 3 for value types and 11 for operators. Arrays sized max+1
    /// assume the values run from 0 without gaps.
    /// </summary>
    private static readonly int cAFMValueTypesMax = (int)Enum.GetValues(typeof(iGAFMValueType)).GetValue(Enum.GetValues(typeof(iGAFMValueType)).Length - 1);
    private static readonly int cCustomFilterOperatorsMax = (int)Enum.GetValues(typeof(iGCustomFilterOperator)).GetValue(Enum.GetValues(typeof(iGCustomFilterOperator)).Length - 1);
    #endregion

    #region iGAutoFilterManager - Help methods

    #region iGAutoFilterManager - Get custom filter operator text
    /// <summary>
    /// Maps an operator to its UIStrings text. With keyboardCue false, "&amp;" marks are removed
    /// for tooltip text. Unknown values get a fixed placeholder.
    /// </summary>
    private string GetCustomFilterOperatorText(iGCustomFilterOperator filterOp, bool keyboardCue)
    {
      string text;
      switch (filterOp)
      {
        case iGCustomFilterOperator.Equals:
          text = UIStrings.CustomFilterOperators.Equals;
          break;
        case iGCustomFilterOperator.DoesNotEqual:
          text = UIStrings.CustomFilterOperators.DoesNotEqual;
          break;
        case iGCustomFilterOperator.StartsWith:
          text = UIStrings.CustomFilterOperators.StartsWith;
          break;
        case iGCustomFilterOperator.DoesNotStartWith:
          text = UIStrings.CustomFilterOperators.DoesNotStartWith;
          break;
        case iGCustomFilterOperator.EndsWith:
          text = UIStrings.CustomFilterOperators.EndsWith;
          break;
        case iGCustomFilterOperator.DoesNotEndWith:
          text = UIStrings.CustomFilterOperators.DoesNotEndWith;
          break;
        case iGCustomFilterOperator.Contains:
          text = UIStrings.CustomFilterOperators.Contains;
          break;
        case iGCustomFilterOperator.DoesNotContain:
          text = UIStrings.CustomFilterOperators.DoesNotContain;
          break;
        case iGCustomFilterOperator.GreaterThan:
          text = UIStrings.CustomFilterOperators.GreaterThan;
          break;
        case iGCustomFilterOperator.GreaterThanOrEqualTo:
          text = UIStrings.CustomFilterOperators.GreaterThanOrEqualTo;
          break;
        case iGCustomFilterOperator.LessThan:
          text = UIStrings.CustomFilterOperators.LessThan;
          break;
        case iGCustomFilterOperator.LessThanOrEqualTo:
          text = UIStrings.CustomFilterOperators.LessThanOrEqualTo;
          break;
        default:
          text = "#UNKNOWN OPERATOR#";
          break;
      }
      if (!keyboardCue)
        text = text.Replace("&", string.Empty);
      return text;
    }
    #endregion
    #endregion
    #endregion

    #region iGAutoFilterManager - Construction / clean up

    public iGAutoFilterManager()
    {
      Initialize();
    }

    public iGAutoFilterManager(IContainer container)
    {
      Initialize();
      // Adding the component to the container lets the container dispose it.
      container.Add(this);
    }

    protected override void Dispose(bool disposing)
    {
      if (fDisposed)
        return;
      // Detaches only on explicit disposal, which removes the filter boxes and shows all rows
      // again. The second call returns early through fDisposed.
      if (disposing && fGrid != null)
      {
        Detach();
        fGrid = null;
      }
      fDisposed = true;
      base.Dispose(disposing);
    }

    #endregion
  }
}
