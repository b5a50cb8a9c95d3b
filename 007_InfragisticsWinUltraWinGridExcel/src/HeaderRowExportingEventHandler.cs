namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region HeaderRowExportingEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.HeaderRowExporting event.
	/// </summary>
	public delegate void HeaderRowExportingEventHandler(object sender, HeaderRowExportingEventArgs e);
	#endregion HeaderRowExportingEventHandler Delegate
}
