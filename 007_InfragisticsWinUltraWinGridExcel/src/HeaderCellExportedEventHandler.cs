namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region HeaderCellExportedEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.HeaderCellExported event.
	/// </summary>
	public delegate void HeaderCellExportedEventHandler(object sender, HeaderCellExportedEventArgs e);
	#endregion HeaderCellExportedEventHandler Delegate
}
