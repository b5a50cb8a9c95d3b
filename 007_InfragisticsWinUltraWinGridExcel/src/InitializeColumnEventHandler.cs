namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region InitializeColumnEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.InitializeColumn event.
	/// </summary>
	public delegate void InitializeColumnEventHandler(object sender, InitializeColumnEventArgs e);
	#endregion InitializeColumnEventHandler Delegate
}
