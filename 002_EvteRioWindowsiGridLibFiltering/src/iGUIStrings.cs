/*
 * Hold every text the auto-filter shows in its header tooltips and its filter box, in six groups
 * that the top-level class creates and exposes read-only. Each group keeps its texts in fields
 * whose initializers match the DefaultValue attribute of the matching property. Each setter stores
 * the new text and then calls the group's ApplyUIStrings, which passes the UIStrings settings kind
 * to the shared manager's CheckApplyFilterBoxSettings. The groups are marked for Content
 * serialization, so the designer and iGSerializeManager walk into them and write or reset the
 * single texts rather than the group objects.
 */
using System;
using System.ComponentModel;

namespace EvteRio.Windows.iGridLib.Filtering
{
  /// <summary>
  /// The texts of the filter buttons and the filter box; setting one updates the filter box
  /// </summary>
  public class iGUIStrings
  {
    /// <summary>
    /// The six groups are readonly and have only getters, so callers change texts inside a group
    /// and never swap a group for another object.
    /// </summary>
    private readonly iGUIStringsFilterToolTip fFilterToolTip;
    private readonly iGUIStringsItemList fItemList;
    private readonly iGUIStringsCustomFilterOperators fCustomFilterOperators;
    private readonly iGUIStringsMainControlsTexts fMainControlsTexts;
    private readonly iGUIStringsMainControlsToolTips fMainControlsToolTips;
    private readonly iGUIStringsDialogs fDialogs;

    /// <summary>
    /// All six groups get the same manager, so a text changed in any group reaches the same
    /// CheckApplyFilterBoxSettings.
    /// </summary>
    public iGUIStrings(iGAutoFilterManager afm)
    {
      fFilterToolTip = new iGUIStringsFilterToolTip(afm);
      fItemList = new iGUIStringsItemList(afm);
      fCustomFilterOperators = new iGUIStringsCustomFilterOperators(afm);
      fMainControlsTexts = new iGUIStringsMainControlsTexts(afm);
      fMainControlsToolTips = new iGUIStringsMainControlsToolTips(afm);
      fDialogs = new iGUIStringsDialogs(afm);
    }

    /// <summary>
    /// With Content visibility, iGSerializeManager.ShouldSerialize and Reset recurse into the
    /// group's properties instead of comparing the group object. The five groups below are marked
    /// the same way.
    /// </summary>
    [Description("The texts of the tooltip of a filter button."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
    public iGUIStringsFilterToolTip FilterToolTip
    {
      get { return fFilterToolTip; }
    }

    [Description("The texts of the item list."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
    public iGUIStringsItemList ItemList
    {
      get { return fItemList; }
    }

    [Description("The names of the condition operators (& marks the access key)."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
    public iGUIStringsCustomFilterOperators CustomFilterOperators
    {
      get { return fCustomFilterOperators; }
    }

    [Description("The texts of the filter box controls."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
    public iGUIStringsMainControlsTexts MainControlsTexts
    {
      get { return fMainControlsTexts; }
    }

    [Description("The tooltips of the filter box controls."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
    public iGUIStringsMainControlsToolTips MainControlsToolTips
    {
      get { return fMainControlsToolTips; }
    }

    [Description("The texts of the dialogs."),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
    public iGUIStringsDialogs Dialogs
    {
      get { return fDialogs; }
    }
  }

  /// <summary>
  /// This group holds four texts used to build the tooltip of a filter button. Its setters report
  /// to the manager in the same way as the setters of the other five groups.
  /// </summary>
  public class iGUIStringsFilterToolTip
  {
    private readonly iGAutoFilterManager fAFM;
    /// <summary>
    /// The four initializers are the same strings as the DefaultValue attributes below.
    /// ShouldSerializeValue compares the current text with the attribute, so a mismatch would make
    /// an unchanged text look changed.
    /// </summary>
    private string fShowingAll = "Showing all rows";
    private string fOperatorIn = "Is one of";
    private string fOperatorAnd = "and";
    private string fOperatorOr = "or";

    internal iGUIStringsFilterToolTip(iGAutoFilterManager afm)
    {
      fAFM = afm;
    }

    /// <summary>
    /// Every setter in this group ends here, and all six groups send the same UIStrings kind. The
    /// manager cannot tell from the call which text changed.
    /// </summary>
    private void ApplyUIStrings()
    {
      fAFM.CheckApplyFilterBoxSettings(iGAutoFilterManager.FilterBoxSettings.UIStrings);
    }

    /// <summary>
    /// iGSerializeManager.Reset calls ResetValue, which writes this attribute value back through
    /// the setter, so a reset also reaches ApplyUIStrings.
    /// </summary>
    [Description("The tooltip of a column without a filter."),
    DefaultValue("Showing all rows")]
    public string ShowingAll
    {
      get { return fShowingAll; }
      // The setter stores any value, including null, without comparing it with the old text, so
      // assigning the current text still notifies the manager.
      set { fShowingAll = value; ApplyUIStrings(); }
    }

    [Description("Put before the list of checked values."),
    DefaultValue("Is one of")]
    public string OperatorIn
    {
      get { return fOperatorIn; }
      set { fOperatorIn = value; ApplyUIStrings(); }
    }

    [Description("Joins conditions that must all be true."),
    DefaultValue("and")]
    public string OperatorAnd
    {
      get { return fOperatorAnd; }
      set { fOperatorAnd = value; ApplyUIStrings(); }
    }

    [Description("Joins conditions of which one must be true."),
    DefaultValue("or")]
    public string OperatorOr
    {
      get { return fOperatorOr; }
      set { fOperatorOr = value; ApplyUIStrings(); }
    }
  }

  /// <summary>
  /// This group holds five texts for special entries of the item list: the blank entry, the suffix
  /// for absent checked items, and one text for each of three check box states.
  /// </summary>
  public class iGUIStringsItemList
  {
    private readonly iGAutoFilterManager fAFM;
    private string fBlankItem = "(Blank)";
    private string fAbsentItemAddition = "(not in the column now)";
    private string fCheckBoxChecked = "Checked";
    private string fCheckBoxUnchecked = "Unchecked";
    private string fCheckBoxIndeterminate = "Indeterminate";

    internal iGUIStringsItemList(iGAutoFilterManager afm)
    {
      fAFM = afm;
    }

    private void ApplyUIStrings()
    {
      fAFM.CheckApplyFilterBoxSettings(iGAutoFilterManager.FilterBoxSettings.UIStrings);
    }

    /// <summary>
    /// This text names the single item that stands for empty cells, so it should not equal a real
    /// value of the column, or the two items would read the same.
    /// </summary>
    [Description("The item standing for empty cells."),
    DefaultValue("(Blank)")]
    public string BlankItem
    {
      get { return fBlankItem; }
      set { fBlankItem = value; ApplyUIStrings(); }
    }

    /// <summary>
    /// This text is added to a checked item's own text rather than replacing it. It relates to the
    /// MenuItemKeepAbsentCheckedItems text in MainControlsTexts.
    /// </summary>
    [Description("Added to a checked item that the column no longer holds."),
    DefaultValue("(not in the column now)")]
    public string AbsentItemAddition
    {
      get { return fAbsentItemAddition; }
      set { fAbsentItemAddition = value; ApplyUIStrings(); }
    }

    /// <summary>
    /// CheckBoxChecked, CheckBoxUnchecked and CheckBoxIndeterminate are separate texts with
    /// separate defaults. Giving two of them the same text would make their items indistinguishable
    /// in the list.
    /// </summary>
    [Description("The item standing for checked check boxes."),
    DefaultValue("Checked")]
    public string CheckBoxChecked
    {
      get { return fCheckBoxChecked; }
      set { fCheckBoxChecked = value; ApplyUIStrings(); }
    }

    [Description("The item standing for unchecked check boxes."),
    DefaultValue("Unchecked")]
    public string CheckBoxUnchecked
    {
      get { return fCheckBoxUnchecked; }
      set { fCheckBoxUnchecked = value; ApplyUIStrings(); }
    }

    [Description("The item standing for indeterminate check boxes."),
    DefaultValue("Indeterminate")]
    public string CheckBoxIndeterminate
    {
      get { return fCheckBoxIndeterminate; }
      set { fCheckBoxIndeterminate = value; ApplyUIStrings(); }
    }
  }

  /// <summary>
  /// This group holds twelve texts, one for each condition operator, each with an ampersand before
  /// its access key letter.
  /// </summary>
  public class iGUIStringsCustomFilterOperators
  {
    private readonly iGAutoFilterManager fAFM;
    /// <summary>
    /// The twelve defaults each mark a different letter: E, N, G, O, L, R, C, T, S, W, D and I. A
    /// replacement text keeps the access keys unique only if it marks a letter not used by the
    /// other operators.
    /// </summary>
    private string fEquals = "&Equals";
    private string fDoesNotEqual = "Does &not equal";
    private string fGreaterThan = "&Greater than";
    private string fGreaterThanOrEqualTo = "Greater than &or equal to";
    private string fLessThan = "&Less than";
    private string fLessThanOrEqualTo = "Less than o&r equal to";
    private string fContains = "&Contains";
    private string fDoesNotContain = "Does not con&tain";
    private string fStartsWith = "&Starts with";
    private string fDoesNotStartWith = "Does not start &with";
    private string fEndsWith = "En&ds with";
    private string fDoesNotEndWith = "Does not end w&ith";

    internal iGUIStringsCustomFilterOperators(iGAutoFilterManager afm)
    {
      fAFM = afm;
    }

    private void ApplyUIStrings()
    {
      fAFM.CheckApplyFilterBoxSettings(iGAutoFilterManager.FilterBoxSettings.UIStrings);
    }

    /// <summary>
    /// The new modifier hides the inherited Equals method behind this string property. Through a
    /// reference typed as this class, the name gives the operator text, so comparing two instances
    /// needs a cast to object.
    /// </summary>
    [DefaultValue("&Equals")]
    public new string Equals
    {
      get { return fEquals; }
      set { fEquals = value; ApplyUIStrings(); }
    }

    [DefaultValue("Does &not equal")]
    public string DoesNotEqual
    {
      get { return fDoesNotEqual; }
      set { fDoesNotEqual = value; ApplyUIStrings(); }
    }

    [DefaultValue("&Greater than")]
    public string GreaterThan
    {
      get { return fGreaterThan; }
      set { fGreaterThan = value; ApplyUIStrings(); }
    }

    [DefaultValue("Greater than &or equal to")]
    public string GreaterThanOrEqualTo
    {
      get { return fGreaterThanOrEqualTo; }
      set { fGreaterThanOrEqualTo = value; ApplyUIStrings(); }
    }

    [DefaultValue("&Less than")]
    public string LessThan
    {
      get { return fLessThan; }
      set { fLessThan = value; ApplyUIStrings(); }
    }

    [DefaultValue("Less than o&r equal to")]
    public string LessThanOrEqualTo
    {
      get { return fLessThanOrEqualTo; }
      set { fLessThanOrEqualTo = value; ApplyUIStrings(); }
    }

    [DefaultValue("&Contains")]
    public string Contains
    {
      get { return fContains; }
      set { fContains = value; ApplyUIStrings(); }
    }

    [DefaultValue("Does not con&tain")]
    public string DoesNotContain
    {
      get { return fDoesNotContain; }
      set { fDoesNotContain = value; ApplyUIStrings(); }
    }

    [DefaultValue("&Starts with")]
    public string StartsWith
    {
      get { return fStartsWith; }
      set { fStartsWith = value; ApplyUIStrings(); }
    }

    [DefaultValue("Does not start &with")]
    public string DoesNotStartWith
    {
      get { return fDoesNotStartWith; }
      set { fDoesNotStartWith = value; ApplyUIStrings(); }
    }

    [DefaultValue("En&ds with")]
    public string EndsWith
    {
      get { return fEndsWith; }
      set { fEndsWith = value; ApplyUIStrings(); }
    }

    [DefaultValue("Does not end w&ith")]
    public string DoesNotEndWith
    {
      get { return fDoesNotEndWith; }
      set { fDoesNotEndWith = value; ApplyUIStrings(); }
    }
  }

  /// <summary>
  /// This group holds twenty-three texts for the filter box caption, search box, item list,
  /// buttons, drop-down buttons, menu items and condition union choices.
  /// </summary>
  public class iGUIStringsMainControlsTexts
  {
    private readonly iGAutoFilterManager fAFM;
    /// <summary>
    /// By the Description, {0} receives the column text, so for the column Price the default would
    /// read "Filter: Price". A template without {0} drops the column name.
    /// </summary>
    private string fFilterBoxCaptionTemplate = "Filter: {0}";
    private string fSearchBoxWatermark = "Search";
    private string fItemListHintNext = "Next match";
    private string fItemListHintPrev = "Previous match";
    /// <summary>
    /// CheckBoxSelectAll and CheckBoxSelectAllSearchResults are two separate texts for the same
    /// item, one for the plain list and one for the searched list.
    /// </summary>
    private string fCheckBoxSelectAll = "(Select all)";
    private string fCheckBoxSelectAllSearchResults = "(Select all search results)";
    /// <summary>
    /// NoItemsAtAll and NoItemsInSearchResults cover two different empty cases: a column with no
    /// items, and a search that matches none.
    /// </summary>
    private string fNoItemsAtAll = "No items";
    private string fNoItemsInSearchResults = "No items match the search";
    /// <summary>
    /// ButtonOK, ButtonCancel and ButtonApply here hold the button captions. The properties with
    /// the same names in iGUIStringsMainControlsToolTips are separate fields with their own
    /// defaults, so changing one does not change the other.
    /// </summary>
    private string fButtonOK = "OK";
    private string fButtonCancel = "Cancel";
    private string fButtonApply = "Apply";
    /// <summary>
    /// This is the caption of the drop-down button. The two MenuItemClear texts that follow are the
    /// commands listed under it.
    /// </summary>
    private string fDropDownButtonClear = "Clear";
    private string fMenuItemClearColumnFilter = "Clear the column filter";
    private string fMenuItemClearGridFilter = "Clear all filters";
    private string fDropDownButtonMoreFilters = "Conditions";
    private string fDropDownButtonTools = "Tools";
    private string fMenuItemSaveGridFilter = "Save filters to a file...";
    private string fMenuItemRestoreGridFilter = "Load filters from a file...";
    /// <summary>
    /// This menu text matches AbsentItemAddition in iGUIStringsItemList, which names the items this
    /// option keeps.
    /// </summary>
    private string fMenuItemKeepAbsentCheckedItems = "Keep checked items the column no longer holds";
    private string fMenuItemReapplyFilterAfterEditing = "Reapply the filter after editing";
    private string fMenuItemShowInterfaceTips = "Show tips";
    /// <summary>
    /// This text and CustomConditionsAtLeastOneTrue are the two choices for joining conditions.
    /// Their Descriptions tie the first to AND and the second to OR.
    /// </summary>
    private string fCustomConditionsAllTrue = "All conditions are true";
    private string fCustomConditionsAtLeastOneTrue = "At least one condition is true";

    internal iGUIStringsMainControlsTexts(iGAutoFilterManager afm)
    {
      fAFM = afm;
    }

    private void ApplyUIStrings()
    {
      fAFM.CheckApplyFilterBoxSettings(iGAutoFilterManager.FilterBoxSettings.UIStrings);
    }

    [Description("The title of the filter box; {0} is the column text."),
    DefaultValue("Filter: {0}")]
    public string FilterBoxCaptionTemplate
    {
      get { return fFilterBoxCaptionTemplate; }
      set { fFilterBoxCaptionTemplate = value; ApplyUIStrings(); }
    }

    [Description("The hint shown in the empty search box."),
    DefaultValue("Search")]
    public string SearchBoxWatermark
    {
      get { return fSearchBoxWatermark; }
      set { fSearchBoxWatermark = value; ApplyUIStrings(); }
    }

    [Description("The search-as-you-type hint for the next match."),
    DefaultValue("Next match")]
    public string ItemListHintNext
    {
      get { return fItemListHintNext; }
      set { fItemListHintNext = value; ApplyUIStrings(); }
    }

    [Description("The search-as-you-type hint for the previous match."),
    DefaultValue("Previous match")]
    public string ItemListHintPrev
    {
      get { return fItemListHintPrev; }
      set { fItemListHintPrev = value; ApplyUIStrings(); }
    }

    [Description("The item that checks or unchecks all items."),
    DefaultValue("(Select all)")]
    public string CheckBoxSelectAll
    {
      get { return fCheckBoxSelectAll; }
      set { fCheckBoxSelectAll = value; ApplyUIStrings(); }
    }

    [Description("The same item while the list is searched."),
    DefaultValue("(Select all search results)")]
    public string CheckBoxSelectAllSearchResults
    {
      get { return fCheckBoxSelectAllSearchResults; }
      set { fCheckBoxSelectAllSearchResults = value; ApplyUIStrings(); }
    }

    [Description("Shown when the column has no items."),
    DefaultValue("No items")]
    public string NoItemsAtAll
    {
      get { return fNoItemsAtAll; }
      set { fNoItemsAtAll = value; ApplyUIStrings(); }
    }

    [Description("Shown when no item matches the search text."),
    DefaultValue("No items match the search")]
    public string NoItemsInSearchResults
    {
      get { return fNoItemsInSearchResults; }
      set { fNoItemsInSearchResults = value; ApplyUIStrings(); }
    }

    [DefaultValue("OK")]
    public string ButtonOK
    {
      get { return fButtonOK; }
      set { fButtonOK = value; ApplyUIStrings(); }
    }

    [DefaultValue("Cancel")]
    public string ButtonCancel
    {
      get { return fButtonCancel; }
      set { fButtonCancel = value; ApplyUIStrings(); }
    }

    [DefaultValue("Apply")]
    public string ButtonApply
    {
      get { return fButtonApply; }
      set { fButtonApply = value; ApplyUIStrings(); }
    }

    [Description("The button with the clear commands."),
    DefaultValue("Clear")]
    public string DropDownButtonClear
    {
      get { return fDropDownButtonClear; }
      set { fDropDownButtonClear = value; ApplyUIStrings(); }
    }

    [DefaultValue("Clear the column filter")]
    public string MenuItemClearColumnFilter
    {
      get { return fMenuItemClearColumnFilter; }
      set { fMenuItemClearColumnFilter = value; ApplyUIStrings(); }
    }

    [DefaultValue("Clear all filters")]
    public string MenuItemClearGridFilter
    {
      get { return fMenuItemClearGridFilter; }
      set { fMenuItemClearGridFilter = value; ApplyUIStrings(); }
    }

    [Description("The button that adds a condition."),
    DefaultValue("Conditions")]
    public string DropDownButtonMoreFilters
    {
      get { return fDropDownButtonMoreFilters; }
      set { fDropDownButtonMoreFilters = value; ApplyUIStrings(); }
    }

    [Description("The button with the tool commands."),
    DefaultValue("Tools")]
    public string DropDownButtonTools
    {
      get { return fDropDownButtonTools; }
      set { fDropDownButtonTools = value; ApplyUIStrings(); }
    }

    [DefaultValue("Save filters to a file...")]
    public string MenuItemSaveGridFilter
    {
      get { return fMenuItemSaveGridFilter; }
      set { fMenuItemSaveGridFilter = value; ApplyUIStrings(); }
    }

    [DefaultValue("Load filters from a file...")]
    public string MenuItemRestoreGridFilter
    {
      get { return fMenuItemRestoreGridFilter; }
      set { fMenuItemRestoreGridFilter = value; ApplyUIStrings(); }
    }

    [DefaultValue("Keep checked items the column no longer holds")]
    public string MenuItemKeepAbsentCheckedItems
    {
      get { return fMenuItemKeepAbsentCheckedItems; }
      set { fMenuItemKeepAbsentCheckedItems = value; ApplyUIStrings(); }
    }

    [DefaultValue("Reapply the filter after editing")]
    public string MenuItemReapplyFilterAfterEditing
    {
      get { return fMenuItemReapplyFilterAfterEditing; }
      set { fMenuItemReapplyFilterAfterEditing = value; ApplyUIStrings(); }
    }

    [DefaultValue("Show tips")]
    public string MenuItemShowInterfaceTips
    {
      get { return fMenuItemShowInterfaceTips; }
      set { fMenuItemShowInterfaceTips = value; ApplyUIStrings(); }
    }

    [Description("Joins the conditions with AND."),
    DefaultValue("All conditions are true")]
    public string CustomConditionsAllTrue
    {
      get { return fCustomConditionsAllTrue; }
      set { fCustomConditionsAllTrue = value; ApplyUIStrings(); }
    }

    [Description("Joins the conditions with OR."),
    DefaultValue("At least one condition is true")]
    public string CustomConditionsAtLeastOneTrue
    {
      get { return fCustomConditionsAtLeastOneTrue; }
      set { fCustomConditionsAtLeastOneTrue = value; ApplyUIStrings(); }
    }
  }

  /// <summary>
  /// This group holds eighteen tooltip texts for the filter box controls. Several controls take two
  /// texts, a Line1 and a Line2 property, each with its own default and its own setter.
  /// </summary>
  public class iGUIStringsMainControlsToolTips
  {
    private readonly iGAutoFilterManager fAFM;
    /// <summary>
    /// The keys shown in parentheses in this and other defaults are only text. Nothing in this
    /// class binds a key, so a translated text must keep naming the key the box actually uses.
    /// </summary>
    private string fSearchBox = "Type to list only the items containing the text (Alt+S)";
    /// <summary>
    /// ItemListLine1 and ItemListLine2 are stored and reset independently, so one line can be
    /// changed while the other keeps its default.
    /// </summary>
    private string fItemListLine1 = "Check the values of the rows to show.";
    private string fItemListLine2 = "Space checks or unchecks the current item.";
    private string fButtonOK = "Apply the filter and close the box (Enter)";
    private string fButtonCancel = "Close the box without changing the filter (Esc)";
    private string fButtonApply = "Apply the filter and keep the box open (Alt+A)";
    private string fDropDownButtonClear = "Clear the filter of this column or of the whole grid";
    private string fDropDownButtonMoreFilters = "Add a condition";
    private string fDropDownButtonTools = "Save or load filters, and options";
    private string fComboBoxCustomConditionsUnion = "How the conditions are joined (Alt+E)";
    /// <summary>
    /// The custom filter operator, parameter, date picker and remove icon each follow the same
    /// Line1/Line2 pattern. The first line names the part, and the second says what a click does.
    /// </summary>
    private string fCustomFilterOperatorLine1 = "The operator of the condition.";
    private string fCustomFilterOperatorLine2 = "Click to change it.";
    private string fCustomFilterParameterLine1 = "The value to compare with.";
    private string fCustomFilterParameterLine2 = "Click to edit it.";
    private string fCustomFilterDatePickerLine1 = "Pick a date as the value.";
    private string fCustomFilterDatePickerLine2 = "Click to open the calendar.";
    private string fCustomFilterRemoveIconLine1 = "Remove the condition.";
    private string fCustomFilterRemoveIconLine2 = "Click to remove it.";

    internal iGUIStringsMainControlsToolTips(iGAutoFilterManager afm)
    {
      fAFM = afm;
    }

    private void ApplyUIStrings()
    {
      fAFM.CheckApplyFilterBoxSettings(iGAutoFilterManager.FilterBoxSettings.UIStrings);
    }

    [DefaultValue("Type to list only the items containing the text (Alt+S)")]
    public string SearchBox
    {
      get { return fSearchBox; }
      set { fSearchBox = value; ApplyUIStrings(); }
    }

    [DefaultValue("Check the values of the rows to show.")]
    public string ItemListLine1
    {
      get { return fItemListLine1; }
      set { fItemListLine1 = value; ApplyUIStrings(); }
    }

    [DefaultValue("Space checks or unchecks the current item.")]
    public string ItemListLine2
    {
      get { return fItemListLine2; }
      set { fItemListLine2 = value; ApplyUIStrings(); }
    }

    [DefaultValue("Apply the filter and close the box (Enter)")]
    public string ButtonOK
    {
      get { return fButtonOK; }
      set { fButtonOK = value; ApplyUIStrings(); }
    }

    [DefaultValue("Close the box without changing the filter (Esc)")]
    public string ButtonCancel
    {
      get { return fButtonCancel; }
      set { fButtonCancel = value; ApplyUIStrings(); }
    }

    [DefaultValue("Apply the filter and keep the box open (Alt+A)")]
    public string ButtonApply
    {
      get { return fButtonApply; }
      set { fButtonApply = value; ApplyUIStrings(); }
    }

    [DefaultValue("Clear the filter of this column or of the whole grid")]
    public string DropDownButtonClear
    {
      get { return fDropDownButtonClear; }
      set { fDropDownButtonClear = value; ApplyUIStrings(); }
    }

    [DefaultValue("Add a condition")]
    public string DropDownButtonMoreFilters
    {
      get { return fDropDownButtonMoreFilters; }
      set { fDropDownButtonMoreFilters = value; ApplyUIStrings(); }
    }

    [DefaultValue("Save or load filters, and options")]
    public string DropDownButtonTools
    {
      get { return fDropDownButtonTools; }
      set { fDropDownButtonTools = value; ApplyUIStrings(); }
    }

    [DefaultValue("How the conditions are joined (Alt+E)")]
    public string ComboBoxCustomConditionsUnion
    {
      get { return fComboBoxCustomConditionsUnion; }
      set { fComboBoxCustomConditionsUnion = value; ApplyUIStrings(); }
    }

    [DefaultValue("The operator of the condition.")]
    public string CustomFilterOperatorLine1
    {
      get { return fCustomFilterOperatorLine1; }
      set { fCustomFilterOperatorLine1 = value; ApplyUIStrings(); }
    }

    [DefaultValue("Click to change it.")]
    public string CustomFilterOperatorLine2
    {
      get { return fCustomFilterOperatorLine2; }
      set { fCustomFilterOperatorLine2 = value; ApplyUIStrings(); }
    }

    [DefaultValue("The value to compare with.")]
    public string CustomFilterParameterLine1
    {
      get { return fCustomFilterParameterLine1; }
      set { fCustomFilterParameterLine1 = value; ApplyUIStrings(); }
    }

    [DefaultValue("Click to edit it.")]
    public string CustomFilterParameterLine2
    {
      get { return fCustomFilterParameterLine2; }
      set { fCustomFilterParameterLine2 = value; ApplyUIStrings(); }
    }

    [DefaultValue("Pick a date as the value.")]
    public string CustomFilterDatePickerLine1
    {
      get { return fCustomFilterDatePickerLine1; }
      set { fCustomFilterDatePickerLine1 = value; ApplyUIStrings(); }
    }

    [DefaultValue("Click to open the calendar.")]
    public string CustomFilterDatePickerLine2
    {
      get { return fCustomFilterDatePickerLine2; }
      set { fCustomFilterDatePickerLine2 = value; ApplyUIStrings(); }
    }

    [DefaultValue("Remove the condition.")]
    public string CustomFilterRemoveIconLine1
    {
      get { return fCustomFilterRemoveIconLine1; }
      set { fCustomFilterRemoveIconLine1 = value; ApplyUIStrings(); }
    }

    [DefaultValue("Click to remove it.")]
    public string CustomFilterRemoveIconLine2
    {
      get { return fCustomFilterRemoveIconLine2; }
      set { fCustomFilterRemoveIconLine2 = value; ApplyUIStrings(); }
    }
  }

  /// <summary>
  /// This group holds three texts for the file dialogs and message boxes used when saving or
  /// loading filters. Its setters also send UIStrings to the manager.
  /// </summary>
  public class iGUIStringsDialogs
  {
    private readonly iGAutoFilterManager fAFM;
    /// <summary>
    /// The default is written as two description|pattern pairs, one for XML files and one for all
    /// files. A replacement needs an even number of pipe-separated parts to keep that pairing.
    /// </summary>
    private string fOpenSaveFileFilter = "Filter files (*.xml)|*.xml|All files (*.*)|*.*";
    private string fMessageBoxCaption = "AutoFilter";
    /// <summary>
    /// This is the message shown when a filter file cannot be loaded, under the caption from
    /// MessageBoxCaption.
    /// </summary>
    private string fAutoFilterFileLoadError = "The filter file could not be loaded.";

    internal iGUIStringsDialogs(iGAutoFilterManager afm)
    {
      fAFM = afm;
    }

    private void ApplyUIStrings()
    {
      fAFM.CheckApplyFilterBoxSettings(iGAutoFilterManager.FilterBoxSettings.UIStrings);
    }

    [Description("The file types of the save and load dialogs."),
    DefaultValue("Filter files (*.xml)|*.xml|All files (*.*)|*.*")]
    public string OpenSaveFileFilter
    {
      get { return fOpenSaveFileFilter; }
      set { fOpenSaveFileFilter = value; ApplyUIStrings(); }
    }

    [Description("The caption of the message boxes."),
    DefaultValue("AutoFilter")]
    public string MessageBoxCaption
    {
      get { return fMessageBoxCaption; }
      set { fMessageBoxCaption = value; ApplyUIStrings(); }
    }

    [DefaultValue("The filter file could not be loaded.")]
    public string AutoFilterFileLoadError
    {
      get { return fAutoFilterFileLoadError; }
      // As in every group here, the text is stored first and ApplyUIStrings runs after it, so the
      // manager sees the new value during the call.
      set { fAutoFilterFileLoadError = value; ApplyUIStrings(); }
    }
  }
}
