/*
 * UltraGrid helpers that make one row the only selected row and the active row, then scroll it
 * into view, finding it directly, by bound property value, or as the first row.
 */
using System.Linq;
using System.Reflection;
using Infragistics.Win.UltraWinGrid;

namespace Client.Extensions
{
	public static class UltraGridExtensions
	{
		public static void SelectActivateRow(this UltraGrid grid, UltraGridRow row)
		{
			grid.Selected.Rows.Clear();
			grid.Selected.Rows.Add(row);
			grid.ActiveRow = row;
			grid.ActiveRowScrollRegion.ScrollRowIntoView(row);
		}


		public static void SelectActivateRow<T>(this UltraGrid grid, string propertyName, object value)
		{
			var prop = typeof(T).GetProperty(propertyName, BindingFlags.Public | BindingFlags.Instance);

			if (prop == null)
				return;

			// object.Equals compares boxed values by value, and a null value matches a row whose
			// property is null.
			UltraGridRow filteredRow = grid.Rows.FirstOrDefault(x => Equals(value, prop.GetValue(x.ListObject)));
			if (filteredRow != null)
				grid.SelectActivateRow(filteredRow);
		}


		public static bool SelectActivateFirstRow(this UltraGrid grid)
		{
			if (!grid.Rows.Any())
				return false;

			grid.SelectActivateRow(grid.Rows.First());
			return true;
		}
	}
}
