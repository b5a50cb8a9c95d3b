namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region HeaderCellExportingEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.HeaderCellExporting event.
	/// </summary>
	public delegate void HeaderCellExportingEventHandler(object sender, HeaderCellExportingEventArgs e);
	#endregion HeaderCellExportingEventHandler Delegate
}
