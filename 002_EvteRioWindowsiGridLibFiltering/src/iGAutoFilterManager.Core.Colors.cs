/*
 * Draws the filter combo button in the target grid's column header instead of the grid's default
 * button. A hot button gets a vertical gradient background and a border. A plain column shows a
 * gradient arrow pointing down. A column with non-empty filter criteria shows a smaller arrow
 * moved down and to the left, with a funnel drawn next to it. Colours come from
 * fFilterButtonColors. The graphics smoothing mode and clip are saved first and restored at the
 * end, so the grid's later drawing is not affected.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;

namespace EvteRio.Windows.iGridLib.Filtering
{
  public partial class iGAutoFilterManager
  {
    #region iGAutoFilterManager - Internal data

    #region iGAutoFilterManager - Help methods

    /// <summary>
    /// Maps a channel with 232 * ln(2 + i/255), which lifts every value into the upper range. For
    /// example, 0 gives 160, 128 gives about 216, and 255 gives 254 (232 * 1.0986 is 254.9,
    /// truncated).
    /// </summary>
    private static byte LighterColorComponent(byte intensity)
    {
      return (byte)(232 * Math.Log(2 + (double)intensity / (double)255));
    }

    private static Color LighterColor(Color clr)
    {
      return Color.FromArgb(LighterColorComponent(clr.R), LighterColorComponent(clr.G), LighterColorComponent(clr.B));
    }

    private void Grid_CustomDrawColHdrComboButton(object sender, iGCustomDrawComboButtonEventArgs e)
    {
      // Only the header row that holds the filter button is drawn here. Any other header row
      // returns before DoDefault is cleared, so the grid draws it as usual.
      if (e.RowIndex > TARGET_GRID_HEADER_FILTER_ROW)
        return;
      // DoDefault is cleared before the empty-bounds check, so a button of zero size gets neither
      // default drawing nor custom drawing.
      e.DoDefault = false;
      Rectangle bounds = e.Bounds;
      if (bounds.Width <= 0 || bounds.Height <= 0)
        return;

      SmoothingMode oldSmoothingMode = e.Graphics.SmoothingMode;
      e.Graphics.SmoothingMode = SmoothingMode.Default;
      Region oldClip = e.Graphics.Clip;
      // The clip is intersected with the button rectangle, so the gradients and polygons cannot
      // paint over the neighbouring header text.
      e.Graphics.SetClip(bounds, CombineMode.Intersect);

      // A button counts as hot when it is hot alone or hot and pressed together; a button that is
      // pressed but not hot gets no highlight.
      bool isHot = e.State == iGControlState.Hot || e.State == (iGControlState.Hot | iGControlState.Pressed);
      if (isHot)
      {
        Color backColor = fFilterButtonColors.BackColorHot;
        Color backColorLight = LighterColor(backColor);
        using (Brush backBrush = new LinearGradientBrush(bounds, backColor, backColorLight, LinearGradientMode.Vertical))
          e.Graphics.FillRectangle(backBrush, bounds);
      }

      // A non-empty criteria turns on the funnel and the shifted arrow.
      bool isFiltered = !GetColFilterCriteria(e.ColIndex).IsEmpty;
      Color foreColor = fFilterButtonColors.ForeColor;
      Color foreColorLight = LighterColor(foreColor);
      Point center = new Point(bounds.X + bounds.Width / 2, bounds.Y + bounds.Height / 2);
      // The shapes are built in units of one fifth of the inner width. Example: a 17-pixel-wide
      // button gives (17-2)/5 = 3, so the arrow's half-width is 3 pixels.
      int unit = (bounds.Width - 2) / 5;
      int arrowSize = unit;

      #region Drop-down arrow
      Point arrowTip = new Point(center.X, center.Y + arrowSize);
      if (isFiltered)
      {
        // With a unit of 3, the tip moves from (cx, cy+3) to (cx-3, cy+6) and the half-width
        // shrinks to 2, which leaves room for the funnel on the right.
        arrowTip.Offset(-arrowSize, arrowSize);
        arrowSize--;
      }
      // The two top corners sit size+1 rows above the tip. The right corner gets one extra pixel
      // so the triangle comes out symmetric when the pixels are filled.
      Point arrowLeft = new Point(arrowTip.X - arrowSize, arrowTip.Y - (arrowSize + 1));
      Point arrowRight = new Point(arrowTip.X + arrowSize + 1, arrowLeft.Y);
      using (Brush arrowBrush = new LinearGradientBrush(arrowLeft, new Point(arrowRight.X, arrowTip.Y), foreColorLight, foreColor))
        e.Graphics.FillPolygon(arrowBrush, new Point[] { arrowLeft, arrowTip, arrowRight }, FillMode.Winding);
      #endregion

      #region Funnel shown for a filtered column
      if (isFiltered)
      {
        // The funnel's top bar is 3 units wide, starting unit-1 pixels left of the centre. It
        // narrows over one unit down to a centred stem one unit wide and 2*unit-1 high. With a
        // unit of 3, the bar is 9 pixels wide and the stem is 3 by 5.
        int stemHeight = 2 * unit - 1;
        Point funnelTopLeft = new Point(center.X - (unit - 1), center.Y - unit);
        Point funnelTopRight = new Point(funnelTopLeft.X + 3 * unit, funnelTopLeft.Y);
        Point stemTopRight = new Point(funnelTopRight.X - unit, funnelTopRight.Y + unit);
        Point stemBottomRight = new Point(stemTopRight.X, stemTopRight.Y + stemHeight);
        Point stemBottomLeft = new Point(stemBottomRight.X - unit, stemBottomRight.Y);
        Point stemTopLeft = new Point(stemBottomLeft.X, stemBottomLeft.Y - stemHeight);
        Point[] funnelPoints = new Point[] { funnelTopLeft, funnelTopRight, stemTopRight, stemBottomRight, stemBottomLeft, stemTopLeft };
        using (Brush funnelBrush = new LinearGradientBrush(funnelTopLeft, new Point(funnelTopRight.X, stemBottomRight.Y), foreColorLight, foreColor))
          e.Graphics.FillPolygon(funnelBrush, funnelPoints, FillMode.Winding);
      }
      #endregion

      if (isHot)
        using (Pen borderPen = new Pen(foreColorLight))
          e.Graphics.DrawRectangle(borderPen, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1);

      // The smoothing mode and clip saved above are restored, because the Graphics object belongs
      // to the grid and is used for its other drawing.
      e.Graphics.SmoothingMode = oldSmoothingMode;
      e.Graphics.Clip = oldClip;
    }

    #endregion
    #endregion
  }
}
