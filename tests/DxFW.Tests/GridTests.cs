/*
 * Exercises the Grid helpers on a GridControl built in the constructor from a three-row table with
 * Id and Name columns. xUnit builds a new instance for each test, so every test starts from the
 * same unfiltered, unselected rows. Parallelization is off for the assembly, so the clipboard and
 * layout-folder tests run alone.
 */
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace DxFW.Tests
{
    public class GridTests
    {
        private readonly GridControl _grid = new GridControl();
        private readonly GridView _view;

        public GridTests()
        {
            // The view is attached before the data source is set, so PopulateColumns creates the
            // Id and Name columns from the table.
            _view = NewView(_grid);
            var dt = new DataTable();
            dt.Columns.Add("Id", typeof(int));
            dt.Columns.Add("Name");
            dt.Rows.Add(1, "Ana");
            dt.Rows.Add(2, "Luis");
            dt.Rows.Add(3, "Eva");
            _grid.DataSource = dt;
            _view.PopulateColumns();
        }

        private static GridView NewView(GridControl grid)
        {
            // Links the view and the grid both ways: the view knows its grid, and the grid shows
            // the view.
            var view = new GridView { GridControl = grid };
            grid.MainView = view;
            return view;
        }

        /// <summary>
        /// Names in row order of the given table, used to compare selections.
        /// </summary>
        private static string[] Names(DataTable dt) => dt.Rows.Cast<DataRow>().Select(r => (string)r["Name"]).ToArray();

        [Fact]
        public void SelectionAndFocusedRow()
        {
            // Multi-select must be on for the second SelectRow to add to the first instead of
            // replacing it.
            _view.OptionsSelection.MultiSelect = true;
            Assert.True(Grid.SelectRow(_grid, 0));
            Assert.True(Grid.SelectRow(_grid, 2));
            Assert.Equal(new[] { "Ana", "Eva" }, Names(Grid.GetSelection(_grid)));

            // Focusing row 1 also selects it; the focused row is then read back as its DataRow.
            Assert.True(Grid.FocusAndSelect(_grid, 1));
            Assert.Equal("Luis", Grid.GetFocusedDataRow(_grid)["Name"]);
            Assert.True(Grid.ClearSelection(_grid));
            Assert.Empty(Grid.GetSelectedRows(_grid));
        }

        [Fact]
        public void FiltersAndFindText()
        {
            // The filter keeps ids 2 and 3, so two rows remain visible.
            Assert.True(Grid.SetActiveFilterString(_grid, "[Id] > 1"));
            Assert.Equal("[Id] > 1", Grid.GetActiveFilterString(_grid));
            Assert.Equal(2, _view.RowCount);
            Assert.True(Grid.ClearColumnsFilter(_grid));
            Assert.Equal(3, _view.RowCount);

            // The find text filters rows as well, leaving one row.
            Assert.True(Grid.SetFindFilterText(_grid, "Eva"));
            Assert.Equal("Eva", Grid.GetFindFilterText(_grid));
            Assert.Equal(1, _view.RowCount);

            Assert.True(Grid.FocusFindPanel(_grid));
            // Text typed in the find panel becomes the find filter text.
            Assert.True(Grid.SetFindPanelText(_grid, "Luis"));
            Assert.Equal("Luis", Grid.GetFindFilterText(_grid));
        }

        [Fact]
        public void LayoutSavedThenRestored()
        {
            string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "DxFW.Tests", "layout")).FullName;
            _view.Columns["Name"].Caption = "Nombre";
            _view.Columns["Id"].Visible = false;
            // Saves with the changed caption and the hidden Id under the given names in the
            // folder; the file name is derived from the same arguments.
            Assert.True(Grid.SaveLayout(_grid, "Test", "Clientes", folder));
            Assert.True(File.Exists(Grid.GetLayoutFileName(_view, "Test", "Clientes", folder)));

            _view.Columns["Name"].Caption = "Name";
            _view.Columns["Id"].Visible = true;
            // After reverting the columns, reading the layout must restore the saved caption and
            // visibility.
            Assert.True(Grid.ReadLayout(_grid, "Test", "Clientes", folder));
            Assert.Equal("Nombre", _view.Columns["Name"].Caption);
            Assert.False(_view.Columns["Id"].Visible);
        }

        [Fact]
        public void TsvFillAndClipboardCopy()
        {
            // TSV text replaces the view's columns and rows: one header line and two data rows.
            Assert.True(Grid.FillFromTsvText(_view, "Code\tCity\r\nA\tLeón\r\nB\tVigo\r\n"));
            Assert.Equal(new[] { "Code", "City" }, Grid.GetHeaders_FieldName(_view));
            Assert.Equal(2, _view.RowCount);

            Assert.True(Grid.CopyToClipboard(_view));
            // Clipboard line endings are normalised and the trailing newline dropped before
            // comparing.
            Assert.Equal("Code\tCity\nA\tLeón\nB\tVigo", Clipboard.GetText().Replace("\r\n", "\n").TrimEnd('\n'));

            var other = NewView(new GridControl());
            // A new, empty view fills from the clipboard just copied, and its second row matches
            // the TSV.
            Assert.True(Grid.FillFromClipboardExcelData(other));
            Assert.Equal("Vigo", other.GetDataRow(1)["City"]);
        }
    }
}
