using System;

namespace EvteRio.Windows.iGridLib.Filtering
{
  /// <summary>
  /// The auto-filter of one column of the target grid (returned by iGAutoFilterManager.ColAutoFilter)
  /// </summary>
  public class iGColAutoFilter
  {
    private readonly iGAutoFilterManager fAFM;
    private readonly int fColIndex;

    internal iGColAutoFilter(iGAutoFilterManager afm, int colIndex)
    {
      fAFM = afm;
      fColIndex = colIndex;
    }

    /// <summary>
    /// The column has a filter button (false when CreateColAutoFilter was answered with DoDefault = false)
    /// </summary>
    public bool Created
    {
      get { return fAFM.IsColAutoFilterCreated(fColIndex); }
    }

    public void ShowFilterBox()
    {
      fAFM.ShowFilterBox(fColIndex);
    }
  }
}
