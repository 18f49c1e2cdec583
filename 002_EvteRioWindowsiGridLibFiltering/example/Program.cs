/*
 * Builds a form that holds one grid with four columns and five rows of mixed values, then attaches
 * an auto-filter manager to the grid and runs the form. After each filter is applied, the form
 * title shows how many rows remain.
 */
using System;
using System.Windows.Forms;
using EvteRio.Windows.iGridLib;
using EvteRio.Windows.iGridLib.Filtering;

namespace AutoFilterExample
{
  // A grid with a few rows and an auto-filter: click the arrow in a column header to filter the column.
  internal static class Program
  {
    [STAThread]
    private static void Main()
    {
      Application.EnableVisualStyles();

      Form form = new Form();
      form.Text = "AutoFilter example";
      form.ClientSize = new System.Drawing.Size(520, 300);

      iGrid grid = new iGrid();
      grid.Dock = DockStyle.Fill;
      form.Controls.Add(grid);

      string[] headers = { "Fund", "Units", "Price", "Bought" };
      foreach (string header in headers)
        grid.Cols.Add(header, 120).Text = header;
      // Index 3 is the fourth header, Bought, so its dates appear in short date form.
      grid.Cols[3].CellStyle.FormatString = "{0:d}";

      // Units holds 45 twice and Bought holds one date twice, so those columns have fewer distinct
      // values than rows.
      object[,] data =
      {
        { "Global Bond", 120, 101.25, new DateTime(2024, 1, 15) },
        { "Euro Equity", 45, 87.10, new DateTime(2024, 3, 2) },
        { "Money Market", 300, 10.02, new DateTime(2024, 3, 2) },
        { "US Equity", 45, 240.75, new DateTime(2024, 6, 28) },
        { "Emerging Bond", 80, 55.40, new DateTime(2024, 9, 9) }
      };
      for (int row = 0; row < data.GetLength(0); row++)
      {
        grid.Rows.Add();
        for (int col = 0; col < data.GetLength(1); col++)
          grid.Cells[row, col].Value = data[row, col];
      }

      iGAutoFilterManager autoFilter = new iGAutoFilterManager();
      autoFilter.FilterApplied += delegate(object sender, iGFilterAppliedEventArgs e)
      {
        // If two of the five rows pass, the title reads "AutoFilter example - 2 of 5 rows shown".
        form.Text = string.Format("AutoFilter example - {0} of {1} rows shown", e.FilteredRowCount, e.ProcessedRowCount);
      };
      autoFilter.Grid = grid;

      Application.Run(form);
    }
  }
}
