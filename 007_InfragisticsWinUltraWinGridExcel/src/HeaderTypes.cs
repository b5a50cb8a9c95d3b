namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	#region HeaderTypes Enum
	/// <summary>
	/// Header types supported by ExportMode property of the grid exporter.
	/// </summary>
	public enum HeaderTypes
	{
		/// <summary>
		/// UltraWinGrid's Band Header.
		/// </summary>
		BandHeader,

		/// <summary>
		/// Group Header.
		/// </summary>
		GroupHeader,

		/// <summary>
		/// Column Header.
		/// </summary>
		ColumnHeader,

	} // HeaderTypes
	#endregion HeaderTypes Enum
}
