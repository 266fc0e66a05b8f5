/*
 * Checks that CachedCrystalReport2.CreateReport gives a CrystalReport2 that shares the cache's
 * Site and has five sections, named report header, page header, detail, report footer and page
 * footer in that order.
 */
using System.ComponentModel;
using WindowsApplication1;
using Xunit;

public class CrystalReportTests
{
    [Fact]
    public void CreateReportGivesTheReportWithItsFiveSectionsAndTheComponentsSite()
    {
        var cached = new CachedCrystalReport2();
        // Adding the cache to a Container gives it a Site, so the Assert.Same below compares a
        // real site and not two nulls.
        new Container().Add(cached);
        var report = Assert.IsType<CrystalReport2>(cached.CreateReport());

        Assert.Same(cached.Site, report.Site);
        Assert.Equal(
            new[] { "ReportHeaderSection1", "PageHeaderSection1", "DetailSection1", "ReportFooterSection1", "PageFooterSection1" },
            new[] { report.Section1.Name, report.Section2.Name, report.Section3.Name, report.Section4.Name, report.Section5.Name });
    }
}
