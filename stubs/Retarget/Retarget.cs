// Build step for parts whose outside code is replaced by a stand-in of the same type names
// (stubs/OleDb, stubs/ShellExecute): the part is built against the real framework assembly, then
// each type reference whose full name a stand-in assembly defines is pointed at that stand-in.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Mono.Cecil;

static class Retarget
{
    static int Main(string[] args)
    {
        string target = args[0];
        var module = ModuleDefinition.ReadModule(new MemoryStream(File.ReadAllBytes(target)));
        var owners = new Dictionary<string, AssemblyNameReference>();
        foreach (string standInPath in args.Skip(1))
        {
            AssemblyDefinition standIn = AssemblyDefinition.ReadAssembly(standInPath);
            foreach (TypeDefinition type in standIn.MainModule.Types.Where(t => t.IsPublic))
                owners[type.FullName] = standIn.Name;
        }
        bool changed = false;
        foreach (TypeReference type in module.GetTypeReferences())
        {
            AssemblyNameReference owner;
            if (!owners.TryGetValue(type.FullName, out owner) || type.Scope.Name == owner.Name) continue;
            AssemblyNameReference reference = module.AssemblyReferences.FirstOrDefault(r => r.Name == owner.Name);
            if (reference == null)
            {
                reference = new AssemblyNameReference(owner.Name, owner.Version);
                module.AssemblyReferences.Add(reference);
            }
            type.Scope = reference;
            changed = true;
        }
        if (changed) module.Write(target);
        return 0;
    }
}
