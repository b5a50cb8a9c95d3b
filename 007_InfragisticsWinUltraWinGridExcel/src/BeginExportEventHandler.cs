namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region BeginExportEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.BeginExport event.
	/// </summary>
	public delegate void BeginExportEventHandler(object sender, BeginExportEventArgs e);
	#endregion BeginExportEventHandler Delegate
}
