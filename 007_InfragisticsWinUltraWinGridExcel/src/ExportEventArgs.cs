/*
 * Declares sixteen event-data types for the exporter's events. None adds a member to EventArgs, so
 * a handler learns nothing from the argument beyond its type, and the events differ only by which
 * class is passed.
 */
using System;

namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
	/// <summary>Event data of the exporter's events, one class per event delegate.</summary>
	public class BeginExportEventArgs : EventArgs { }
	public class EndExportEventArgs : EventArgs { }
	public class InitializeColumnEventArgs : EventArgs { }
	public class ExcelExportInitializeRowEventArgs : EventArgs { }
	/// <summary>
	/// Each Exporting class pairs with an Exported one for the same element: row, cell, header row,
	/// header cell, summary row and summary cell.
	/// </summary>
	public class RowExportingEventArgs : EventArgs { }
	public class RowExportedEventArgs : EventArgs { }
	public class CellExportingEventArgs : EventArgs { }
	public class CellExportedEventArgs : EventArgs { }
	public class HeaderRowExportingEventArgs : EventArgs { }
	public class HeaderRowExportedEventArgs : EventArgs { }
	public class HeaderCellExportingEventArgs : EventArgs { }
	public class HeaderCellExportedEventArgs : EventArgs { }
	public class SummaryRowExportingEventArgs : EventArgs { }
	public class SummaryRowExportedEventArgs : EventArgs { }
	public class SummaryCellExportingEventArgs : EventArgs { }
	public class SummaryCellExportedEventArgs : EventArgs { }
}
