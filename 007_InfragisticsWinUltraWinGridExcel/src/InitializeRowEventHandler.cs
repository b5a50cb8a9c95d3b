namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region InitializeRowEventHandler Delegate
	/// <summary>
	/// A type-safe delegate for the Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter.InitializeRow event.
	/// </summary>
	public delegate void InitializeRowEventHandler(object sender, ExcelExportInitializeRowEventArgs e);
	#endregion InitializeRowEventHandler Delegate
}
