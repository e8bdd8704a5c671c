/*
 * Tests ListViewItemComparer's text comparison modes, the per-column mode choice through
 * ColumnModes, and how setting Column toggles Order. Items are built from subitem texts, and most
 * checks read only the sign of Compare.
 */
using System.Windows.Forms;
using gplib;
using Xunit;
using Mode = gplib.ListViewItemComparer.ComparerMode;

public class ListViewItemComparerTests
{
    static ListViewItem Item(params string[] texts) { return new ListViewItem(texts); }

    [Fact]
    public void Each_mode_compares_the_column_text_its_own_way()
    {
        var comparer = new ListViewItemComparer(0, SortOrder.Ascending, Mode.String);
        // As strings "10" sorts before "9", but as integers 10 is greater than 9.
        Assert.True(comparer.Compare(Item("10"), Item("9")) < 0);
        comparer.Mode = Mode.Integer;
        Assert.True(comparer.Compare(Item("10"), Item("9")) > 0);
        comparer.Mode = Mode.DateTime;
        Assert.True(comparer.Compare(Item("2024/01/02"), Item("2023/12/31")) > 0);
    }

    [Fact]
    public void Column_modes_choose_the_mode_of_the_sorted_column()
    {
        var comparer = new ListViewItemComparer();
        comparer.ColumnModes = new[] { Mode.Integer, Mode.String };
        // Column starts at 0, so ColumnModes[0] (Integer) applies. Column 1 maps to String, so the
        // sign flips.
        Assert.True(comparer.Compare(Item("10", "10"), Item("9", "9")) > 0);
        comparer.Column = 1;
        Assert.True(comparer.Compare(Item("10", "10"), Item("9", "9")) < 0);
        // A column past the modes uses Mode, whatever column was sorted before.
        comparer.Column = 0;
        comparer.Compare(Item("10", "10"), Item("9", "9"));
        // Column 2 has no ColumnModes entry, so Mode decides, and "b" sorts after "a" regardless
        // of the Integer column just used.
        comparer.Column = 2;
        Assert.True(comparer.Compare(Item("1", "1", "b"), Item("2", "2", "a")) > 0);
    }

    [Fact]
    public void Setting_the_same_column_again_reverses_the_order()
    {
        var comparer = new ListViewItemComparer(0, SortOrder.Ascending, Mode.Integer);
        comparer.Column = 1;
        Assert.Equal(SortOrder.Ascending, comparer.Order);
        // Setting a different column keeps Ascending. Setting the same column again flips Order,
        // and Descending turns 1 against 2 into a positive result.
        comparer.Column = 1;
        Assert.Equal(SortOrder.Descending, comparer.Order);
        Assert.True(comparer.Compare(Item("a", "1"), Item("b", "2")) > 0);
        comparer.Column = 1;
        Assert.Equal(SortOrder.Ascending, comparer.Order);
        comparer.Order = SortOrder.None;
        // With None, setting the same column leaves Order as None, and Compare returns 0 here.
        comparer.Column = 1;
        Assert.Equal(SortOrder.None, comparer.Order);
        Assert.Equal(0, comparer.Compare(Item("a", "1"), Item("b", "2")));
    }
}
