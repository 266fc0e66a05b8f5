// Build step for the parts that use System.Data.OleDb: their assembly is built against the real
// System.Data, then its System.Data.OleDb type references are pointed at the OLE DB stand-in
// (stubs/OleDb), since Mono's classes of that namespace are not implemented.
using System;
using System.IO;
using System.Linq;
using Mono.Cecil;

static class Retarget
{
    static int Main(string[] args)
    {
        string target = args[0];
        AssemblyNameReference standIn = AssemblyDefinition.ReadAssembly(args[1]).Name;
        var module = ModuleDefinition.ReadModule(new MemoryStream(File.ReadAllBytes(target)), new ReaderParameters { ReadSymbols = false });
        AssemblyNameReference reference = module.AssemblyReferences.FirstOrDefault(r => r.Name == standIn.Name);
        bool changed = false;
        foreach (TypeReference type in module.GetTypeReferences())
        {
            if (type.Namespace != "System.Data.OleDb" || type.Scope.Name == standIn.Name) continue;
            if (reference == null)
            {
                reference = new AssemblyNameReference(standIn.Name, standIn.Version);
                module.AssemblyReferences.Add(reference);
            }
            type.Scope = reference;
            changed = true;
        }
        if (changed) module.Write(target);
        return 0;
    }
}
