namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region RowExportingEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.RowExporting event.
	/// </summary>
	public delegate void RowExportingEventHandler(object sender, RowExportingEventArgs e);
	#endregion RowExportingEventHandler Delegate
}
