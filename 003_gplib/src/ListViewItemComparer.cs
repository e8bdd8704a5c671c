/*
 * Sorts ListView rows by the text of one subitem column, comparing the text as strings, integers
 * or dates and negating the result for descending order. Setting Column to the value it already
 * holds flips the order between ascending and descending. A column-click handler can therefore
 * assign Column and re-sort. When ColumnModes is set, it overrides Mode for each column it covers.
 */
using System;
using System.Collections;
using System.Windows.Forms;

namespace gplib
{
    public class ListViewItemComparer : System.Collections.IComparer
    {
        private int _column;
        private SortOrder _order;
        private ComparerMode _mode;
        private ComparerMode[] _columnModes;

        public int Column
        {
            get
            {
                return _column;
            }
            set
            {
                // Setting the current column again toggles Ascending and Descending. A different
                // column keeps the current order, and None stays None.
                if (_column == value)
                    if (_order == SortOrder.Ascending)
                        _order = SortOrder.Descending;
                    else if (_order == SortOrder.Descending)
                        _order = SortOrder.Ascending;
                _column = value;
            }
        }

        public SortOrder Order
        {
            get
            {
                return _order;
            }
            set
            {
                _order = value;
            }
        }

        public ComparerMode Mode
        {
            get
            {
                return _mode;
            }
            set
            {
                _mode = value;
            }
        }

        /// <summary>
        /// Write-only. Entry i gives the mode for column i.
        /// </summary>
        public ComparerMode[] ColumnModes
        {
            set
            {
                _columnModes = value;
            }
        }

        public ListViewItemComparer(int col, SortOrder ord, ComparerMode cmod)
        {
            _column = col;
            _order = ord;
            _mode = cmod;
        }

        /// <summary>
        /// ColumnModes stays null here, so Mode decides the comparison for every column.
        /// </summary>
        public ListViewItemComparer()
        {
            _column = 0;
            _order = SortOrder.Ascending;
            _mode = ComparerMode.String;
        }

        public int Compare(object x, object y)
        {
            // With None every pair compares equal, whatever the column or mode.
            if (_order == SortOrder.None)
                return 0;

            int result = 0;
            // The casts throw InvalidCastException if either argument is not a ListViewItem.
            ListViewItem itemA = (ListViewItem)x;
            ListViewItem itemB = (ListViewItem)y;

            /* カラム毎に比較モードが指定されている場合は、指定モードで比較する */
            ComparerMode mode = _mode;
            if (_columnModes != null && _columnModes.Length > _column)
                mode = _columnModes[_column];

            // A column past the end of ColumnModes uses Mode. Integer and DateTime parse the
            // subitem text and throw if it does not parse, and every item needs a subitem at
            // _column.
            if (mode == ComparerMode.String)
            {
                result = string.Compare(itemA.SubItems[_column].Text,
                    itemB.SubItems[_column].Text);
            }
            else if (mode == ComparerMode.Integer)
            {
                result = int.Parse(itemA.SubItems[_column].Text).
                    CompareTo(int.Parse(itemB.SubItems[_column].Text));
            }
            else if (mode == ComparerMode.DateTime)
            {
                result = DateTime.Compare(
                    DateTime.Parse(itemA.SubItems[_column].Text),
                    DateTime.Parse(itemB.SubItems[_column].Text));
            }
            // Negating swaps the sign, so an item that sorted first when ascending now sorts last,
            // e.g. 1 becomes -1.
            if (_order == SortOrder.Descending)
                result = 0 - result;

            return result;
        }

        public enum ComparerMode
        {
            String,
            Integer,
            DateTime
        }
    }
}
