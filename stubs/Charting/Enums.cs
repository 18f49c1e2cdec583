// Stands in for System.Windows.Forms.DataVisualization.Charting (its enums), because Mono's implementation throws
// NotImplementedException. Only the values the program uses.
using System;

namespace System.Windows.Forms.DataVisualization.Charting
{
    /// <summary>
    /// The names match the framework's, but the numbers behind them need not; the framework's
    /// SeriesChartType, for one, has many more members between Point and Doughnut.
    /// </summary>
    public enum SeriesChartType { Point, Line, Column, Bar, StackedArea100, Doughnut }
    public enum ChartDashStyle { NotSet, Solid }
    public enum Docking { Right, Bottom }
    public enum AxisEnabled { Auto, True, False }
    public enum ChartElementType { Nothing, DataPoint }
    public enum LightStyle { None, Realistic }
    public enum GradientStyle { None, TopBottom, DiagonalRight }
    public enum LabelOutsidePlotAreaStyle { Partial, Yes }
    public enum LabelCalloutStyle { Underlined, Box }
    public enum ChartColorPalette { None, BrightPastel, Pastel }
    public enum PointSortOrder { Ascending, Descending }
    public enum MarkerStyle { None, Square, Circle }
    public enum LegendTableStyle { Auto, Wide, Tall }
    [Flags] public enum LabelAutoFitStyles { None = 0, StaggeredLabels = 2, LabelsAngleStep30 = 4, WordWrap = 32 }
    public enum DateTimeIntervalType { Auto, Number, Weeks, NotSet }
    [Flags] public enum AntiAliasingStyles { None = 0, Text = 1, Graphics = 2, All = 3 }
    public enum TextOrientation { Auto, Horizontal, Rotated270 }
    public enum TextAntiAliasingQuality { High, Normal }
    public enum ChartValueType { Auto, Date }
}
