// Stand-in for the XPTable grid control: its event arguments, renderers, editor settings and
// row sorting, written from the calls the main program makes.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using XPTable.Models;

namespace XPTable.Events
{
    public class CellCheckBoxEventArgs : EventArgs
    {
        public CellCheckBoxEventArgs(Cell cell)
        {
            Cell = cell;
        }

        public Cell Cell { get; private set; }
    }

    public class CellMouseEventArgs : EventArgs
    {
        public CellMouseEventArgs(Cell cell)
        {
            Cell = cell;
        }

        public Cell Cell { get; private set; }
    }

    public class SelectionEventArgs : EventArgs
    {
        public SelectionEventArgs(TableModel tableModel)
        {
            TableModel = tableModel;
        }

        public TableModel TableModel { get; private set; }
    }
}

namespace XPTable.Renderers
{
    public abstract class CellRenderer
    {
    }

    public class CheckBoxCellRenderer : CellRenderer
    {
    }

    /// <summary>Paints the background of one header cell.</summary>
    public abstract class HeaderRenderer
    {
        internal virtual void PaintBackground(Graphics g, Rectangle bounds)
        {
            g.FillRectangle(SystemBrushes.Control, bounds);
            PaintEdges(g, bounds);
        }

        internal static void PaintEdges(Graphics g, Rectangle bounds)
        {
            g.DrawLine(SystemPens.ControlDark, bounds.Left, bounds.Bottom - 1, bounds.Right - 1, bounds.Bottom - 1);
            g.DrawLine(SystemPens.ControlDark, bounds.Right - 1, bounds.Top + 2, bounds.Right - 1, bounds.Bottom - 3);
        }
    }

    public class XPHeaderRenderer : HeaderRenderer
    {
    }

    public class GradientHeaderRenderer : HeaderRenderer
    {
        internal override void PaintBackground(Graphics g, Rectangle bounds)
        {
            if (bounds.Width <= 0 || bounds.Height <= 0) return;
            using (var brush = new LinearGradientBrush(bounds, SystemColors.Window, SystemColors.ControlDark, LinearGradientMode.Vertical))
            {
                g.FillRectangle(brush, bounds);
            }
            PaintEdges(g, bounds);
        }
    }
}

namespace XPTable.Editors
{
    public enum EditStartAction { DoubleClick, CustomKey }
}

namespace XPTable.Sorting
{
    /// <summary>Orders rows by one cell's text; texts that both read as numbers compare as numbers.</summary>
    public class RowComparer : IComparer<Row>
    {
        private readonly int column;

        public RowComparer(int column)
        {
            this.column = column;
        }

        public int Compare(Row x, Row y)
        {
            string a = TextOf(x), b = TextOf(y);
            double m, n;
            if (double.TryParse(a, NumberStyles.Any, CultureInfo.CurrentCulture, out m)
                && double.TryParse(b, NumberStyles.Any, CultureInfo.CurrentCulture, out n))
            {
                return m.CompareTo(n);
            }
            return string.Compare(a, b, StringComparison.CurrentCultureIgnoreCase);
        }

        private string TextOf(Row row)
        {
            return column < row.Cells.Count ? row.Cells[column].Text ?? "" : "";
        }
    }
}
