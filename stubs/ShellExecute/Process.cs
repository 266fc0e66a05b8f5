// Stand-in for Process.Start's shell execution of a document or address on Mono, whose runtime finds
// xdg-open for a file that is not a program but never runs it. Parts that open documents list this
// stand-in as a StandIn (stubs/Retarget), so their Process references land here: a program is started
// as Process.Start would, anything else is handed to xdg-open (the browser stand-in, stubs/Browser).
extern alias framework;

namespace System.Diagnostics
{
    public class Process
    {
        public static framework::System.Diagnostics.Process Start(string fileName)
        {
            try
            {
                return framework::System.Diagnostics.Process.Start(fileName);
            }
            catch (framework::System.ComponentModel.Win32Exception)
            {
                var info = new framework::System.Diagnostics.ProcessStartInfo("xdg-open", "\"" + fileName.Replace('\\', '/') + "\"") { UseShellExecute = false };
                return framework::System.Diagnostics.Process.Start(info);
            }
        }
    }
}
