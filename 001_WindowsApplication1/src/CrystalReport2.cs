/*
 * Wraps an embedded Crystal Reports definition as a typed report class and supplies a component
 * that builds fresh instances of it for report caching. CrystalReport2 names its resource and
 * exposes five sections of its definition by position. CachedCrystalReport2 creates that report,
 * hands it the component's own Site, and reports fixed cache settings whose setters discard any
 * value.
 */
using System;
using System.ComponentModel;

namespace WindowsApplication1
{
    public class CrystalReport2 : CrystalDecisions.CrystalReports.Engine.ReportClass
    {
        public CrystalReport2()
        {
        }

        public override string ResourceName
        {
            get { return "CrystalReport2.rpt"; }
            // Assignments are ignored, so the resource name always stays fixed.
            set { }
        }

        public CrystalDecisions.CrystalReports.Engine.Section Section1
        {
            // Section1 through Section5 map to positions 0 to 4 of the definition's section
            // collection.
            get { return this.ReportDefinition.Sections[0]; }
        }
        public CrystalDecisions.CrystalReports.Engine.Section Section2
        {
            get { return this.ReportDefinition.Sections[1]; }
        }
        public CrystalDecisions.CrystalReports.Engine.Section Section3
        {
            get { return this.ReportDefinition.Sections[2]; }
        }
        public CrystalDecisions.CrystalReports.Engine.Section Section4
        {
            get { return this.ReportDefinition.Sections[3]; }
        }
        public CrystalDecisions.CrystalReports.Engine.Section Section5
        {
            get { return this.ReportDefinition.Sections[4]; }
        }
    }

    public class CachedCrystalReport2 : System.ComponentModel.Component
    {
        public CachedCrystalReport2()
        {
        }

        public virtual bool IsCacheable
        {
            get { return true; }
            set { }
        }

        public virtual bool ShareDBLogonInfo
        {
            get { return false; }
            set { }
        }

        public virtual TimeSpan CacheTimeOut
        {
            // Uses the library's default timeout; like the other setters here, this one discards
            // new values.
            get { return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT; }
            set { }
        }

        public virtual CrystalDecisions.CrystalReports.Engine.ReportDocument CreateReport()
        {
            CrystalReport2 report = new CrystalReport2();
            // The new report gets the same Site as this component, placing it in the same
            // container.
            report.Site = this.Site;
            return report;
        }

        public virtual string GetCustomizedCacheKey(CrystalDecisions.Shared.RequestContext request)
        {
            // No request yields a customized key, since null is returned for every input.
            return null;
        }
    }
}
