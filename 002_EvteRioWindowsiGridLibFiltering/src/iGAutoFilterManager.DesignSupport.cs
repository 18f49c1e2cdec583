/*
 * Holds the manager's option fields with their defaults and the properties shown in the designer.
 * Initialize creates the string, colour and renderer objects. The Grid setter detaches from the
 * old grid and attaches to the new one. The title-bar and font setters push changes to an attached
 * filter box through CheckApplyFilterBoxSettings. ShouldSerialize/Reset pairs decide what the
 * designer writes and what Reset restores. ColAutoFilter gives per-column access and requires an
 * attached grid.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.ComponentModel.Design.Serialization;
using EvteRio.Windows.iGridLib.iGInternalInfrastructure;

namespace EvteRio.Windows.iGridLib.Filtering
{
  public partial class iGAutoFilterManager
  {
    private iGUIStrings fUIStrings;
    private iGFilterButtonColors fFilterButtonColors;
    private iGFilterBoxColors fFilterBoxColors;
    private bool fKeepAbsentCheckedItems = true;
    private bool fFilterBoxTitleBar = true;
    private Font fFilterBoxFont = PropertyDefaults.cFilterBoxFont;

    /// <summary>
    /// The colour objects must exist before RecreateToolStripRenderer, which reads
    /// FilterBoxColors.ToolStripColorTable.
    /// </summary>
    private void Initialize()
    {
      fUIStrings = new iGUIStrings(this);
      fFilterButtonColors = new iGFilterButtonColors();
      fFilterBoxColors = new iGFilterBoxColors(this);
      RecreateToolStripRenderer();
    }

    #region Properties

    #region Misc properties

    [Category("Behavior"),
    Description("Filter is automatically applied after a cell has been edited."),
    DefaultValue(false)]
    public bool ReapplyFilterAfterEditing
    {
      get
      {
        return fReapplyFilterAfterEditing;
      }
      set
      {
        fReapplyFilterAfterEditing = value;
      }
    }

    /// <summary>
    /// Defaults to true, matching the field's initial value and the DefaultValue attribute.
    /// </summary>
    [Category("Behavior"),
    Description("Items checked in a filter box earlier are always displayed even if the column doesn't contain them now."),
    DefaultValue(true)]
    public bool KeepAbsentCheckedItems
    {
      get
      {
        return fKeepAbsentCheckedItems;
      }
      set
      {
        fKeepAbsentCheckedItems = value;
      }
    }

    [Category("Behavior"),
    Description("Frozen rows in target grid are processed by autofilter."),
    DefaultValue(false)]
    public bool ProcessFrozenRows
    {
      get
      {
        return fProcessFrozenRows;
      }
      set
      {
        fProcessFrozenRows = value;
      }
    }

    [Category("Filter Box Style"),
    Description("The filter box has a title bar with caption and close button like a normal window."),
    DefaultValue(true)]
    public bool FilterBoxTitleBar
    {
      get
      {
        return fFilterBoxTitleBar;
      }
      set
      {
        fFilterBoxTitleBar = value;
        // FilterBoxStyle changes nothing in the core; CloseButton and Text read FilterBoxTitleBar
        // each time a box opens.
        CheckApplyFilterBoxSettings(FilterBoxSettings.FilterBoxStyle);
      }
    }

    [Category("User Interface"),
    Description("The tooltips for filter box controls should be displayed by default."),
    DefaultValue(false)]
    public bool ShowInterfaceTips
    {
      get { return fShowInterfaceTips; }
      set { fShowInterfaceTips = value; }
    }

    #endregion
    #region Aliases / Renamed properties

    [Category("Grid"),
    Description("Target grid."),
    DefaultValue(typeof(iGrid), null)]
    public iGrid Grid
    {
      get { return fGrid; }
      // Setting the same grid again does nothing. Otherwise the old grid is detached first, which
      // removes its filter boxes and shows all its rows, and the new grid gets fresh boxes.
      set
      {
        if (fGrid == value)
          return;
        if (fGrid != null)
          Detach();
        fGrid = value;
        if (fGrid != null)
          Attach();
      }
    }

    #endregion
    #region Complex properties

    [Category("Appearance"),
    Description("The colors used to draw filter buttons."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
    TypeConverter("EvteRio.Windows.iGridLib.Design.iGExpandableTypeConverter, " + cDesignTimeAssembly)]
    public iGFilterButtonColors FilterButtonColors
    {
      get { return fFilterButtonColors; }
    }

    private bool ShouldSerializeFilterButtonColors()
    {
      return iGSerializeManager.ShouldSerialize(FilterButtonColors);
    }

    private void ResetFilterButtonColors()
    {
      iGSerializeManager.Reset(FilterButtonColors);
    }

    [Category("Appearance"),
    Description("The font of the filter box.")]
    public Font FilterBoxFont
    {
      get { return fFilterBoxFont; }
      set
      {
        fFilterBoxFont = value;
        // When attached, the core reapplies its fonts and resizes the container. Without a grid,
        // only the field changes.
        CheckApplyFilterBoxSettings(FilterBoxSettings.Font);
      }
    }

    private bool ShouldSerializeFilterBoxFont()
    {
      // Compares against the default font object by reference, so only a different Font instance
      // is serialized.
      return (fFilterBoxFont != PropertyDefaults.cFilterBoxFont);
    }

    private void ResetFilterBoxFont()
    {
      fFilterBoxFont = PropertyDefaults.cFilterBoxFont;
    }

    [Category("Appearance"),
    Description("The colors used to draw filter box."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
    TypeConverter("EvteRio.Windows.iGridLib.Design.iGExpandableTypeConverter, " + cDesignTimeAssembly)]
    public iGFilterBoxColors FilterBoxColors
    {
      get { return fFilterBoxColors; }
    }

    private bool ShouldSerializeFilterBoxColors()
    {
      return iGSerializeManager.ShouldSerialize(FilterBoxColors);
    }

    private void ResetFilterBoxColors()
    {
      iGSerializeManager.Reset(FilterBoxColors);
    }

    [Category("User Interface"),
    Description("Standard strings used in the user interface."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
    TypeConverter("EvteRio.Windows.iGridLib.Design.iGExpandableTypeConverter, " + cDesignTimeAssembly)]
    public iGUIStrings UIStrings
    {
      get { return fUIStrings; }
    }

    private bool ShouldSerializeUIStrings()
    {
      return iGSerializeManager.ShouldSerialize(UIStrings);
    }

    private void ResetUIStrings()
    {
      iGSerializeManager.Reset(UIStrings);
    }

    #endregion
    #region Readonly properties

    /// <summary>
    /// Starts at -1, stays there until the first ReapplyFilter, and after that counts visible rows
    /// among the processed ones.
    /// </summary>
    [Browsable(false)]
    public int FilteredRowCount
    {
      get
      {
        return fFilteredRowCount;
      }
    }

    [Browsable(false)]
    public int ProcessedRowCount
    {
      get
      {
        return fProcessedRowCount;
      }
    }

    #endregion

    public iGColAutoFilter ColAutoFilter(int index)
    {
      // Throws when no grid is attached, before any column index is used.
      CheckAFMAttachedToGrid();

      return new iGColAutoFilter(this, index);
    }

    public iGColAutoFilter ColAutoFilter(string key)
    {
      CheckAFMAttachedToGrid();

      // The key is resolved through the grid's column collection, so an unknown key fails there.
      return new iGColAutoFilter(this, fGrid.Cols[key].Index);
    }

    public iGColAutoFilter ColAutoFilter(iGCol col)
    {
      CheckAFMAttachedToGrid();

      return new iGColAutoFilter(this, col.Index);
    }

    #endregion
  }
}
