namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region RowExportedEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.RowExported event.
	/// </summary>
	public delegate void RowExportedEventHandler(object sender, RowExportedEventArgs e);
	#endregion RowExportedEventHandler Delegate
}
