namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region FileLimitBehaviour Enum
	/// <summary>
	/// Used to describe the action taken when exporting passes the data limits of an Excel worksheet.
	/// </summary>
	public enum FileLimitBehaviour
	{
		/// <summary>
		/// Throw an ExcelExportingException.
		/// </summary>
		ThrowException,
		/// <summary>
		/// Silently truncate the exported data.
		/// </summary>
		TruncateData,
	} // FileLimitBehaviour
	#endregion FileLimitBehaviour Enum
}
