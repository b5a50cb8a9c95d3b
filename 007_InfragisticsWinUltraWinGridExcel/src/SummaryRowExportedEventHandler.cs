namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region SummaryRowExportedEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.SummaryRowExported event.
	/// </summary>
	public delegate void SummaryRowExportedEventHandler(object sender, SummaryRowExportedEventArgs e);
	#endregion SummaryRowExportedEventHandler Delegate
}
