using System;

namespace EvteRio.Windows.iGridLib.Filtering
{
  public delegate void iGFilterAppliedEventHandler(object sender, iGFilterAppliedEventArgs e);

  public class iGFilterAppliedEventArgs : EventArgs
  {
    private readonly int fFilteredRowCount;
    private readonly int fProcessedRowCount;

    public iGFilterAppliedEventArgs(int filteredRowCount, int processedRowCount)
    {
      fFilteredRowCount = filteredRowCount;
      fProcessedRowCount = processedRowCount;
    }

    /// <summary>
    /// The number of rows left visible by the filter
    /// </summary>
    public int FilteredRowCount
    {
      get { return fFilteredRowCount; }
    }

    /// <summary>
    /// The number of rows the filter was applied to
    /// </summary>
    public int ProcessedRowCount
    {
      get { return fProcessedRowCount; }
    }
  }

  public delegate void iGCreateColAutoFilterEventHandler(object sender, iGCreateColAutoFilterEventArgs e);

  public class iGCreateColAutoFilterEventArgs : EventArgs
  {
    private readonly int fColIndex;
    private bool fDoDefault = true;

    public iGCreateColAutoFilterEventArgs(int colIndex)
    {
      fColIndex = colIndex;
    }

    public int ColIndex
    {
      get { return fColIndex; }
    }

    /// <summary>
    /// Set to false to leave the column without a filter button
    /// </summary>
    public bool DoDefault
    {
      get { return fDoDefault; }
      set { fDoDefault = value; }
    }
  }
}
