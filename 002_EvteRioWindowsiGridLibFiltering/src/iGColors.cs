/*
 * Hold the colors the auto-filter uses for its header buttons and its filter box. The button
 * colors are only stored values. Each filter box setter stores its value and then passes a
 * settings kind to the owning manager's CheckApplyFilterBoxSettings. It passes MainColors for the
 * single colors and ToolStripColors for the tool strip table, and the table setter first makes the
 * manager recreate its tool strip renderer. Each DefaultValue attribute names the system color its
 * field starts with, so designer serialization can skip unchanged colors and reset changed ones.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib.Filtering
{
  /// <summary>
  /// The colors of the filter buttons drawn in the column headers
  /// </summary>
  public class iGFilterButtonColors
  {
    /// <summary>
    /// The field starts at the color named in its property's DefaultValue attribute, and the two
    /// must stay equal, or the designer will store or reset the wrong value.
    /// </summary>
    private Color fForeColor = SystemColors.ControlText;
    private Color fBackColorHot = SystemColors.GradientInactiveCaption;

    /// <summary>
    /// The class holds no manager reference, so a changed button color is only stored here and
    /// nothing is notified by this class.
    /// </summary>
    public iGFilterButtonColors()
    {
    }

    [Description("The color of the arrow and funnel."),
    DefaultValue(typeof(Color), "ControlText")]
    public Color ForeColor
    {
      get { return fForeColor; }
      set { fForeColor = value; }
    }

    [Description("The background color of a button under the mouse."),
    DefaultValue(typeof(Color), "GradientInactiveCaption")]
    public Color BackColorHot
    {
      get { return fBackColorHot; }
      set { fBackColorHot = value; }
    }
  }

  /// <summary>
  /// The colors of the filter box
  /// </summary>
  public class iGFilterBoxColors
  {
    /// <summary>
    /// Every setter in this class reports to this manager, which is set once by the constructor.
    /// </summary>
    private readonly iGAutoFilterManager fAFM;
    private Color fBackColor = SystemColors.Control;
    private Color fForeColor = SystemColors.ControlText;
    private Color fItemBackColor = SystemColors.Window;
    private Color fItemForeColor = SystemColors.WindowText;
    private Color fSelItemBackColor = SystemColors.Highlight;
    private Color fSelItemForeColor = SystemColors.HighlightText;
    private Color fSelItemBackColorNoFocus = SystemColors.Control;
    private Color fSelItemForeColorNoFocus = SystemColors.ControlText;
    private Color fSearchBoxWatermarkColor = SystemColors.GrayText;
    private ProfessionalColorTable fToolStripColorTable = new ProfessionalColorTable();

    public iGFilterBoxColors(iGAutoFilterManager afm)
    {
      fAFM = afm;
    }

    /// <summary>
    /// Every single-color property sends the same MainColors kind, so a change to any of them asks
    /// the manager to handle the whole group.
    /// </summary>
    private void ApplyMainColors()
    {
      fAFM.CheckApplyFilterBoxSettings(iGAutoFilterManager.FilterBoxSettings.MainColors);
    }

    [Description("The background color of the filter box."),
    DefaultValue(typeof(Color), "Control")]
    public Color BackColor
    {
      get { return fBackColor; }
      // The field is written before the call, so the manager can read the new color during it;
      // setting an equal color still makes the call.
      set { fBackColor = value; ApplyMainColors(); }
    }

    [Description("The text color of the filter box."),
    DefaultValue(typeof(Color), "ControlText")]
    public Color ForeColor
    {
      get { return fForeColor; }
      set { fForeColor = value; ApplyMainColors(); }
    }

    [Description("The background color of the item list, the condition list and the search box."),
    DefaultValue(typeof(Color), "Window")]
    public Color ItemBackColor
    {
      get { return fItemBackColor; }
      set { fItemBackColor = value; ApplyMainColors(); }
    }

    [Description("The text color of the item list, the condition list and the search box."),
    DefaultValue(typeof(Color), "WindowText")]
    public Color ItemForeColor
    {
      get { return fItemForeColor; }
      set { fItemForeColor = value; ApplyMainColors(); }
    }

    [Description("The background color of the selected item."),
    DefaultValue(typeof(Color), "Highlight")]
    public Color SelItemBackColor
    {
      get { return fSelItemBackColor; }
      set { fSelItemBackColor = value; ApplyMainColors(); }
    }

    [Description("The text color of the selected item."),
    DefaultValue(typeof(Color), "HighlightText")]
    public Color SelItemForeColor
    {
      get { return fSelItemForeColor; }
      set { fSelItemForeColor = value; ApplyMainColors(); }
    }

    [Description("The background color of the selected item when its list has no focus."),
    DefaultValue(typeof(Color), "Control")]
    public Color SelItemBackColorNoFocus
    {
      get { return fSelItemBackColorNoFocus; }
      set { fSelItemBackColorNoFocus = value; ApplyMainColors(); }
    }

    [Description("The text color of the selected item when its list has no focus."),
    DefaultValue(typeof(Color), "ControlText")]
    public Color SelItemForeColorNoFocus
    {
      get { return fSelItemForeColorNoFocus; }
      set { fSelItemForeColorNoFocus = value; ApplyMainColors(); }
    }

    [Description("The color of the hint shown in the empty search box."),
    DefaultValue(typeof(Color), "GrayText")]
    public Color SearchBoxWatermarkColor
    {
      get { return fSearchBoxWatermarkColor; }
      set { fSearchBoxWatermarkColor = value; ApplyMainColors(); }
    }

    /// <summary>
    /// Hidden visibility keeps iGSerializeManager.ShouldSerialize from checking this property, and
    /// the property has no DefaultValue attribute, unlike every color property above.
    /// </summary>
    [Description("The colors of the tool strip and menus of the filter box."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public ProfessionalColorTable ToolStripColorTable
    {
      get { return fToolStripColorTable; }
      set
      {
        // The order is store, then recreate the renderer, then send ToolStripColors, so the
        // rebuild runs only after the new table is in the field.
        fToolStripColorTable = value;
        fAFM.RecreateToolStripRenderer();
        fAFM.CheckApplyFilterBoxSettings(iGAutoFilterManager.FilterBoxSettings.ToolStripColors);
      }
    }
  }
}
