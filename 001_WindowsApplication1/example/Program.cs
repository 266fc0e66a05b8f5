// Example caller of CachedCrystalReport2: creates the report and prints its five sections and the
// cache settings.
using System;
using WindowsApplication1;

static class Program
{
    static void Main()
    {
        // The component is not added to a container, so its Site is null and CreateReport gives
        // the new report a null Site.
        var cached = new CachedCrystalReport2();
        // The cast holds because CreateReport builds a CrystalReport2, even though its declared
        // return type is ReportDocument.
        var report = (CrystalReport2)cached.CreateReport();
        Console.WriteLine("Report resource: " + report.ResourceName);
        Console.WriteLine("Section1: " + report.Section1.Name);
        Console.WriteLine("Section2: " + report.Section2.Name);
        Console.WriteLine("Section3: " + report.Section3.Name);
        Console.WriteLine("Section4: " + report.Section4.Name);
        Console.WriteLine("Section5: " + report.Section5.Name);
        Console.WriteLine("IsCacheable: " + cached.IsCacheable);
        Console.WriteLine("ShareDBLogonInfo: " + cached.ShareDBLogonInfo);
        Console.WriteLine("CacheTimeOut: " + cached.CacheTimeOut);
        // GetCustomizedCacheKey returns null for any request, so passing null is fine and the line
        // prints "(none)".
        Console.WriteLine("Customized cache key: " + (cached.GetCustomizedCacheKey(null) ?? "(none)"));
    }
}
