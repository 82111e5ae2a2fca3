// Stand-in for the XPTable grid control: the models, columns, rows and cells that the main
// program uses, written from its calls. The control itself is in Table.cs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using XPTable.Events;
using XPTable.Renderers;

namespace XPTable.Models
{
    /// <summary>
    /// Keeps the rows, cells and columns that tables display and tells those tables when anything
    /// changes: a setter on a cell, row or column calls Changed, which passes from cell to owning
    /// row to its TableModel, or from column to each ColumnModel holding it, and then to every
    /// Table in that model's Tables list through ModelChanged. Adding a row or cell sets its Model
    /// or Owner back-reference, and RowCollection.Clear drops the rows' Model, so cleared rows stop
    /// reporting changes, and then clears the selection. The selection is one row plus a column
    /// index, where -1 stands for the whole row, and Row.SelectedItems derives its cells from it. A
    /// changed Checked value on a cell whose row is in a model refreshes the tables and raises
    /// CellCheckChanged on each.
    /// </summary>
    public enum ColumnAlignment { Left, Center, Right }

    public enum GridLines { None, Columns, Rows }

    public enum GridLineStyle { Solid, Dot }

    public enum SelectionStyle { ListView, Grid }

    /// <summary>The rows shown by one or more tables, and the selected row.</summary>
    public class TableModel
    {
        internal readonly List<Table> Tables = new List<Table>();

        public TableModel()
        {
            Rows = new RowCollection(this);
            Selections = new Selection();
        }

        public RowCollection Rows { get; private set; }

        public Selection Selections { get; private set; }

        public event EventHandler<SelectionEventArgs> SelectionChanged;

        internal void Changed(bool cleared = false)
        {
            foreach (var table in Tables) table.ModelChanged(cleared);
        }

        /// <summary>Selects a row (null for none); column -1 selects every cell of the row.</summary>
        internal void Select(Row row, int column)
        {
            if (row == Selections.SelectedRow && (row == null || column == Selections.SelectedColumn)) return;
            Selections.SelectedRow = row;
            Selections.SelectedColumn = column;
            Changed();
            var handler = SelectionChanged;
            if (handler != null) handler(this, new SelectionEventArgs(this));
        }

        internal void RaiseCellCheckChanged(Cell cell)
        {
            foreach (var table in Tables.ToArray()) table.RaiseCellCheckChanged(new CellCheckBoxEventArgs(cell));
        }

        /// <summary>
        /// Holds at most one row and one column, so SelectedItems gives zero or one row in this
        /// stub, unlike XPTable, whose selection can hold several rows when the table allows
        /// multiple selection.
        /// </summary>
        public class Selection
        {
            internal Row SelectedRow;
            internal int SelectedColumn = -1;

            public Row[] SelectedItems
            {
                get { return SelectedRow == null ? new Row[0] : new[] { SelectedRow }; }
            }
        }
    }

    public class RowCollection : IEnumerable<Row>
    {
        private readonly TableModel model;
        private readonly List<Row> rows = new List<Row>();

        internal RowCollection(TableModel model)
        {
            this.model = model;
        }

        public int Count { get { return rows.Count; } }

        public Row this[int index] { get { return rows[index]; } }

        public void Add(Row row)
        {
            row.Model = model;
            rows.Add(row);
            model.Changed();
        }

        public void Clear()
        {
            foreach (var row in rows) row.Model = null;
            rows.Clear();
            model.Changed(true);
            model.Select(null, -1);
        }

        internal int IndexOf(Row row)
        {
            return rows.IndexOf(row);
        }

        /// <summary>Stable sort, so rows that compare equal keep their order.</summary>
        internal void Sort(IComparer<Row> comparer, bool descending)
        {
            var sorted = (descending ? rows.OrderByDescending(r => r, comparer) : rows.OrderBy(r => r, comparer)).ToList();
            rows.Clear();
            rows.AddRange(sorted);
            model.Changed();
        }

        public IEnumerator<Row> GetEnumerator()
        {
            return rows.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>The columns of one or more tables; a column may sit in several models.</summary>
    public class ColumnModel
    {
        internal readonly List<Table> Tables = new List<Table>();

        public ColumnModel()
        {
            Columns = new ColumnCollection(this);
        }

        public ColumnCollection Columns { get; private set; }

        internal void Changed()
        {
            foreach (var table in Tables) table.ModelChanged();
        }
    }

    public class ColumnCollection
    {
        private readonly ColumnModel model;
        private readonly List<Column> columns = new List<Column>();

        internal ColumnCollection(ColumnModel model)
        {
            this.model = model;
        }

        public int Count { get { return columns.Count; } }

        public Column this[int index] { get { return columns[index]; } }

        public void Add(Column column)
        {
            columns.Add(column);
            column.Models.Add(model);
            model.Changed();
        }

        public void AddRange(Column[] columns)
        {
            foreach (var column in columns) Add(column);
        }

        public void Clear()
        {
            foreach (var column in columns) column.Models.Remove(model);
            columns.Clear();
            model.Changed();
        }
    }

    public abstract class Column
    {
        internal readonly List<ColumnModel> Models = new List<ColumnModel>();
        private string text;
        private int width = 75;
        private bool visible = true;
        private ColumnAlignment alignment;

        protected Column()
        {
            Editable = true;
            Enabled = true;
            Sortable = true;
        }

        protected Column(string text, int width) : this()
        {
            this.text = text;
            this.width = width;
        }

        public string Text { get { return text; } set { text = value; Changed(); } }

        public int Width { get { return width; } set { width = value; Changed(); } }

        public bool Visible { get { return visible; } set { visible = value; Changed(); } }

        public ColumnAlignment Alignment { get { return alignment; } set { alignment = value; Changed(); } }

        /// <summary>Lets the user tick a check box column; text is never edited.</summary>
        public bool Editable { get; set; }

        public bool Enabled { get; set; }

        public bool Sortable { get; set; }

        public string ToolTipText { get; set; }

        public CellRenderer Renderer { get; set; }

        private void Changed()
        {
            foreach (var model in Models) model.Changed();
        }
    }

    public class TextColumn : Column
    {
        public TextColumn() { }

        public TextColumn(string text, int width) : base(text, width) { }
    }

    public class CheckBoxColumn : Column
    {
        public CheckBoxColumn() { }

        public CheckBoxColumn(string text, int width) : base(text, width) { }
    }

    public class ImageColumn : Column
    {
    }

    public class Row
    {
        internal TableModel Model;
        private Font font;
        private Color backColor;

        public Row()
        {
            Cells = new CellCollection(this);
        }

        public Row(string[] items) : this()
        {
            foreach (var item in items) Cells.Add(new Cell(item));
        }

        public CellCollection Cells { get; private set; }

        public Font Font { get { return font; } set { font = value; Changed(); } }

        public Color BackColor { get { return backColor; } set { backColor = value; Changed(); } }

        public object Tag { get; set; }

        /// <summary>The selected cells of this row: the clicked one, or all with FullRowSelect.</summary>
        public Cell[] SelectedItems
        {
            get
            {
                if (Model == null || Model.Selections.SelectedRow != this) return new Cell[0];
                int column = Model.Selections.SelectedColumn;
                if (column < 0) return Cells.ToArray();
                return column < Cells.Count ? new[] { Cells[column] } : new Cell[0];
            }
        }

        internal void Changed()
        {
            if (Model != null) Model.Changed();
        }
    }

    public class CellCollection
    {
        private readonly Row row;
        private readonly List<Cell> cells = new List<Cell>();

        internal CellCollection(Row row)
        {
            this.row = row;
        }

        public int Count { get { return cells.Count; } }

        public Cell this[int index] { get { return cells[index]; } }

        public void Add(Cell cell)
        {
            cell.Owner = row;
            cells.Add(cell);
            row.Changed();
        }

        internal Cell[] ToArray()
        {
            return cells.ToArray();
        }
    }

    public class Cell
    {
        internal Row Owner;
        private string text;
        private bool isChecked;
        private bool enabled = true;
        private Color backColor;
        private Font font;
        private Image image;

        public Cell() { }

        public Cell(string text)
        {
            this.text = text;
        }

        public Cell(string text, Image image) : this(text)
        {
            this.image = image;
        }

        public string Text { get { return text; } set { text = value; Changed(); } }

        public object Tag { get; set; }

        public string ToolTipText { get; set; }

        public bool Enabled { get { return enabled; } set { enabled = value; Changed(); } }

        public Color BackColor { get { return backColor; } set { backColor = value; Changed(); } }

        public Font Font { get { return font; } set { font = value; Changed(); } }

        public Image Image { get { return image; } set { image = value; Changed(); } }

        /// <summary>
        /// Raises CellCheckChanged on the tables showing this cell whenever the value changes,
        /// from code as from a click; a cell whose row is in no table model raises nothing.
        /// </summary>
        public bool Checked
        {
            get { return isChecked; }
            set
            {
                if (value == isChecked) return;
                isChecked = value;
                var model = Owner == null ? null : Owner.Model;
                if (model == null) return;
                model.Changed();
                model.RaiseCellCheckChanged(this);
            }
        }

        private void Changed()
        {
            if (Owner != null) Owner.Changed();
        }
    }
}
