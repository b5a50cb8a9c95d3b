namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region SummaryCellExportingEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.SummaryCellExporting event.
	/// </summary>
	public delegate void SummaryCellExportingEventHandler(object sender, SummaryCellExportingEventArgs e);
	#endregion SummaryCellExportingEventHandler Delegate
}
