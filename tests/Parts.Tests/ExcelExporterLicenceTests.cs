/*
 * Builds the exporter assembly's internal licence attribute for "UltraGridExcelExporter" by
 * reflection, then checks that it lists exactly one licensed-with product with the expected name,
 * GUID and version 4.3.
 */
using System;
using System.Reflection;
using Infragistics.Shared;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using Xunit;

public class ExcelExporterLicenceTests
{
    [Fact]
    public void LicenceCheckLearnsTheOneProductWhoseLicenceCoversTheExporter()
    {
        // What a licence provider does with the exporter's (internal) licence attribute: ask for the products.
        var type = typeof(HeaderTypes).Assembly.GetType("Infragistics.Win.UltraWinGrid.ExcelExport.UltraLicenseAttribute");
        // The constructor isn't public, so CreateInstance needs the NonPublic flag; its single
        // argument is the product name.
        var attribute = (UltraLicenseBaseAttribute)Activator.CreateInstance(type,
            BindingFlags.Instance | BindingFlags.NonPublic, null, new object[] { "UltraGridExcelExporter" }, null);

        var product = Assert.Single(attribute.GetLicensedWithProducts());
        Assert.Equal("NetAdvantage 2004 Vol. 3", product.ProductName);
        Assert.Equal(new Guid("2353eda0-6995-4113-807f-9eb2d7e31649"), product.ProductGuid);
        Assert.Equal(4, product.MajorVersion);
        Assert.Equal(3, product.MinorVersion);
    }
}
