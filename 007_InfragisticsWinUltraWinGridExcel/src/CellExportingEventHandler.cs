namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region CellExportingEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.CellExporting event.
	/// </summary>
	public delegate void CellExportingEventHandler(object sender, CellExportingEventArgs e);
	#endregion CellExportingEventHandler Delegate
}
