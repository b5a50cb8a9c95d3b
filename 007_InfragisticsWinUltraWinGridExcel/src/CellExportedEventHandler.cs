namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region CellExportedEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.CellExported event.
	/// </summary>
	public delegate void CellExportedEventHandler(object sender, CellExportedEventArgs e);
	#endregion CellExportedEventHandler Delegate
}
