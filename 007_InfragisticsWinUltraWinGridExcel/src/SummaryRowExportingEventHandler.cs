namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region SummaryRowExportingEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.SummaryRowExporting event.
	/// </summary>
	public delegate void SummaryRowExportingEventHandler(object sender, SummaryRowExportingEventArgs e);
	#endregion SummaryRowExportingEventHandler Delegate
}
