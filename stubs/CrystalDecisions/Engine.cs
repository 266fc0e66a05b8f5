// Stand-in for the Crystal Reports engine, which can't be had here: only what 001's report classes
// use. A report loads the embedded resource that its ResourceName names from the report's own
// assembly; this stand-in reads a report as its sections' names, one a line, and the report's
// ReportDefinition holds those sections in order. Nothing is rendered.
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : Component
    {
    }

    public class ReportClass : ReportDocument
    {
        ReportDefinition definition;

        public virtual string ResourceName { get; set; }

        public ReportDefinition ReportDefinition
        {
            get
            {
                if (definition == null)
                {
                    Stream stream = GetType().Assembly.GetManifestResourceStream(ResourceName);
                    if (stream == null) throw new IOException("Report resource not found: " + ResourceName);
                    using (var reader = new StreamReader(stream))
                    {
                        string[] names = reader.ReadToEnd().Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries);
                        definition = new ReportDefinition(names.Select(name => new Section(name.Trim())).ToArray());
                    }
                }
                return definition;
            }
        }
    }

    public class ReportDefinition
    {
        public ReportDefinition(Section[] sections) { Sections = sections; }

        public Section[] Sections { get; private set; }
    }

    public class Section
    {
        public Section(string name) { Name = name; }

        public string Name { get; private set; }
    }
}

namespace CrystalDecisions.ReportSource
{
    public static class CachedReportConstants
    {
        // The stand-in's cache time-out for cached reports.
        public static readonly TimeSpan DEFAULT_TIMEOUT = TimeSpan.FromMinutes(20);
    }
}

namespace CrystalDecisions.Shared
{
    public class RequestContext
    {
    }
}
