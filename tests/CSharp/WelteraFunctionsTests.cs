/*
 * Checks how WELTERA_Functions.Search turns a search word into a DataView RowFilter expression,
 * and how the WELTERACombo control chooses its display member and whether it has a valid
 * selection.
 */
using System.Data;
using DalviTra;
using Xunit;

namespace Tests.CSharp
{
    public class WelteraFunctionsTests
    {
        /// <summary>
        /// Three rows: two products contain "berries", one contains an apostrophe, and the numbers
        /// run from 1001 to 1003.
        /// </summary>
        private static DataView Pallets()
        {
            var Table = new DataTable();
            Table.Columns.Add("Product", typeof(string));
            Table.Columns.Add("Number", typeof(int));
            Table.Rows.Add("Strawberries", 1001);
            Table.Rows.Add("Raspberries", 1002);
            Table.Rows.Add("Baker's Choice", 1003);
            return new DataView(Table);
        }

        [Fact]
        public void Search_FiltersTextColumnsByPart()
        {
            DataView View = Pallets();

            // Search returns filter text, and the test applies it as the view's RowFilter.
            View.RowFilter = WELTERA_Functions.Search(View, "berries");

            // Strawberries and Raspberries match; Baker's Choice does not.
            Assert.Equal(2, View.Count);
        }

        [Fact]
        public void Search_MatchesANumberExactly_AndTakesAQuoteAsText()
        {
            DataView View = Pallets();

            View.RowFilter = WELTERA_Functions.Search(View, "1002");
            Assert.Equal("Raspberries", View[0]["Product"]);
            Assert.Equal(1, View.Count);

            // The apostrophe has to come through as text so the filter still parses, and it finds
            // the one row.
            View.RowFilter = WELTERA_Functions.Search(View, "Baker's");
            Assert.Equal(1, View.Count);
        }

        [Fact]
        public void Search_OfAFractionalNumber_LeavesWholeNumberColumnsOut()
        {
            DataView View = Pallets();

            // 1002.5 is no whole number and no product contains it, so nothing matches.
            View.RowFilter = WELTERA_Functions.Search(View, "1002.5");

            Assert.Equal(0, View.Count);
        }

        [Fact]
        public void Search_OfAnEmptyTable_FiltersNothing()
        {
            // Clone copies the columns but no rows, and an empty view gives an empty filter.
            DataView View = new DataView(Pallets().Table.Clone());

            Assert.Equal(string.Empty, WELTERA_Functions.Search(View, "x"));
        }

        /// <summary>
        /// A class derived from DataTable, standing in for a strongly typed table.
        /// </summary>
        private class PalletTable : DataTable { }

        [Fact]
        public void Combo_ListsAStronglyTypedTable()
        {
            var Table = new PalletTable();
            Table.Columns.Add("Product", typeof(string));
            Table.Rows.Add("Strawberries");
            var Combo = new EvtaVio.WELTERACombo();

            Combo.DataSource = Table;
            Combo.DisplayColumns = "Product";

            // After the data source and then the display columns are set, the combo displays its
            // WELTERAJoin column.
            Assert.Equal("WELTERAJoin", Combo.DisplayMember);
        }

        [Fact]
        public void Combo_WithNothingBoundOrChosen_IsNoValidSelection()
        {
            // An unbound combo with no selection reports false.
            Assert.False(new EvtaVio.WELTERACombo()[true]);
        }
    }
}
