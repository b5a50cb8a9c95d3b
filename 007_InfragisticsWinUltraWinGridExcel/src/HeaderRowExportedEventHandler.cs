namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region HeaderRowExportedEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.HeaderRowExported event.
	/// </summary>
	public delegate void HeaderRowExportedEventHandler(object sender, HeaderRowExportedEventArgs e);
	#endregion HeaderRowExportedEventHandler Delegate
}
