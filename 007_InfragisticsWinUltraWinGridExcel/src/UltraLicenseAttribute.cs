#pragma warning disable 0436
using System;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinGrid.ExcelExport
{

	#region LicenseAttribute

	/// <summary>
	/// This License class is used to check the nodes in the license file for various properties of the license.
	/// </summary>
	[AttributeUsage(AttributeTargets.Class)]
	internal sealed class UltraLicenseAttribute : UltraLicenseBaseAttribute
	{	
		#region Fields

		/// <summary>
		/// Shared by every instance; it is filled once by the static constructor, so it is set
		/// before any instance exists and before GetLicensedWithProducts can run.
		/// </summary>
		private static UltraProductInfoBase[] products;

		#endregion Fields

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="UltraLicenseAttribute"/> class.
		/// </summary>
		/// <param name="componentName">Name of the component.</param>
		internal UltraLicenseAttribute( string componentName ) : base( componentName )
		{
		}

		#endregion Constructors

		#region Methods

		/// <summary>
		/// Returns the list of products with which this control is included.
		/// </summary>
		public override UltraProductInfoBase[] GetLicensedWithProducts()
		{
			// Returns the shared array itself, not a copy, so a caller that changes its elements
			// changes them for every instance.
			return UltraLicenseAttribute.products;
		}

		#endregion Methods
		
		// static constructor
		static UltraLicenseAttribute()
		{
			// Holds a single product entry, so each license check compares against that one
			// product.
			UltraLicenseAttribute.products = new UltraProductInfoBase[] 
			{
				new UltraProductInfo(  "NetAdvantage 2004 Vol. 3", "Infragistics.NET.Advantage", "8411",
				new Guid( "2353eda0-6995-4113-807f-9eb2d7e31649" ), true, 4, 3 ),

			};
		}
	}
	#endregion  LicenseAttribute
}
