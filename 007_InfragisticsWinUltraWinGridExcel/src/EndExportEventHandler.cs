namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region EndExportEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.EndExport event.
	/// </summary>
	public delegate void EndExportEventHandler(object sender, EndExportEventArgs e);
	#endregion EndExportEventHandler Delegate
}
