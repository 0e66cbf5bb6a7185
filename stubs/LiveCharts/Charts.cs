// Stand-in for LiveCharts / LiveCharts.Wpf: only the members the overlay screen uses. A
// CartesianChart draws each LineSeries of DateTimePoint values as a line (and the area under it
// in the series' Fill), scaled to the chart's size, and redraws when a series' values change.
using System;
using System.Collections;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Linq;
using System.Windows;
using System.Windows.Media;

namespace LiveCharts
{
    /// <summary>Values of a series; the chart redraws when they change.</summary>
    public interface IChartValues : IList, INotifyCollectionChanged
    {
    }

    public class ChartValues<T> : ObservableCollection<T>, IChartValues
    {
    }

    public class SeriesCollection : ObservableCollection<Wpf.LineSeries>
    {
    }
}

namespace LiveCharts.Defaults
{
    /// <summary>A value at a moment: X is the time, Y the value.</summary>
    public class DateTimePoint
    {
        public DateTimePoint()
        {
        }

        public DateTimePoint(DateTime dateTime, double value)
        {
            DateTime = dateTime;
            Value = value;
        }

        public DateTime DateTime { get; set; }

        public double Value { get; set; }
    }
}

namespace LiveCharts.Wpf
{
    public class LineSeries
    {
        public string Title { get; set; }

        public IChartValues Values { get; set; }

        public Brush Stroke { get; set; }

        public Brush Fill { get; set; }

        public double StrokeThickness { get; set; } = 2;
    }

    public class CartesianChart : FrameworkElement
    {
        public CartesianChart()
        {
            Series = new SeriesCollection();
            Series.CollectionChanged += Series_CollectionChanged;
        }

        public SeriesCollection Series { get; }

        /// <summary>The stand-in never animates.</summary>
        public bool DisableAnimations { get; set; }

        /// <summary>The stand-in shows no tooltips.</summary>
        public bool Hoverable { get; set; }

        private void Series_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (e.NewItems != null)
            {
                foreach (LineSeries series in e.NewItems)
                {
                    if (series.Values != null)
                    {
                        // Only a Values collection present when the series is added is watched;
                        // one assigned to the series later does not trigger a redraw, unlike
                        // LiveCharts.
                        series.Values.CollectionChanged += (s, a) => InvalidateVisual();
                    }
                }
            }
            InvalidateVisual();
        }

        private static Defaults.DateTimePoint[] PointsOf(LineSeries series)
        {
            return series.Values == null ? new Defaults.DateTimePoint[0] : series.Values.OfType<Defaults.DateTimePoint>().ToArray();
        }

        /// <summary>
        /// No axes, axis labels or separators are drawn, unlike LiveCharts, which shows both axes
        /// by default.
        /// </summary>
        protected override void OnRender(DrawingContext drawingContext)
        {
            Defaults.DateTimePoint[] all = Series.SelectMany(PointsOf).ToArray();
            if (all.Length == 0 || ActualWidth <= 0 || ActualHeight <= 0)
            {
                return;
            }

            long minX = all.Min(p => p.DateTime.Ticks);
            long maxX = all.Max(p => p.DateTime.Ticks);
            double minY = Math.Min(0, all.Min(p => p.Value));
            double maxY = all.Max(p => p.Value);
            double spanX = maxX > minX ? maxX - minX : 1;
            double spanY = maxY > minY ? maxY - minY : 1;

            Func<Defaults.DateTimePoint, Point> toScreen = p => new Point(
                maxX > minX ? (p.DateTime.Ticks - minX) / spanX * ActualWidth : ActualWidth / 2,
                ActualHeight - (p.Value - minY) / spanY * ActualHeight);

            foreach (LineSeries series in Series)
            {
                Point[] points = PointsOf(series).OrderBy(p => p.DateTime).Select(toScreen).ToArray();
                if (points.Length == 0)
                {
                    continue;
                }

                if (series.Fill != null && series.Fill != Brushes.Transparent)
                {
                    StreamGeometry area = new StreamGeometry();
                    using (StreamGeometryContext context = area.Open())
                    {
                        context.BeginFigure(new Point(points[0].X, ActualHeight), true, true);
                        context.PolyLineTo(points, false, false);
                        context.LineTo(new Point(points[points.Length - 1].X, ActualHeight), false, false);
                    }
                    drawingContext.DrawGeometry(series.Fill, null, area);
                }

                Pen pen = new Pen(series.Stroke ?? Brushes.Black, series.StrokeThickness);
                // LiveCharts marks every point with a circle by default and smooths the line; here
                // lines are straight and only a lone point gets a dot.
                if (points.Length == 1)
                {
                    drawingContext.DrawEllipse(series.Stroke ?? Brushes.Black, null, points[0], series.StrokeThickness / 2, series.StrokeThickness / 2);
                    continue;
                }
                StreamGeometry line = new StreamGeometry();
                using (StreamGeometryContext context = line.Open())
                {
                    context.BeginFigure(points[0], false, false);
                    context.PolyLineTo(points.Skip(1).ToArray(), true, true);
                }
                drawingContext.DrawGeometry(null, pen, line);
            }
        }
    }
}
