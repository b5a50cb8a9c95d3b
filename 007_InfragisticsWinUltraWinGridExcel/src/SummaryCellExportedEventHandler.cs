namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region SummaryCellExportedEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.SummaryCellExported event.
	/// </summary>
	public delegate void SummaryCellExportedEventHandler(object sender, SummaryCellExportedEventArgs e);
	#endregion SummaryCellExportedEventHandler Delegate
}
