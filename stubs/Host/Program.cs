// Stand-in for the CAD host program. Usage:
//   mono Host.exe DRAWING [PLUGIN.dll ...] [--root FOLDER]
// It opens DRAWING (the stand-in's file format) as the active document, loads the plug-in DLLs,
// then reads typed lines: a [CommandMethod] name runs that command, SAVE writes the drawing back,
// QUIT or the end of the input stops. An exception in a command is printed and the program goes
// on. FOLDER (default: the drawing's folder) is HostApplicationServices' AllUsersRootFolder.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using Autodesk.AutoCAD.ApplicationServices;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.Runtime;

internal static class Program
{
    private static int Main(string[] args)
    {
        var files = args.Where((a, i) => a != "--root" && (i == 0 || args[i - 1] != "--root")).ToList();
        var root = args.SkipWhile(a => a != "--root").Skip(1).FirstOrDefault();
        var drawing = Path.GetFullPath(files[0]);
        HostApplicationServices.RootFolder = Path.GetFullPath(root ?? Path.GetDirectoryName(drawing)) + Path.DirectorySeparatorChar;
        var document = Application.DocumentManager.Open(drawing, false);

        // A plug-in's own dependencies are found beside it, whatever version is asked for.
        AppDomain.CurrentDomain.AssemblyResolve += (sender, e) => files.Skip(1)
            .Select(p => Path.Combine(Path.GetDirectoryName(Path.GetFullPath(p)), new AssemblyName(e.Name).Name + ".dll"))
            .Where(File.Exists).Select(Assembly.LoadFrom).FirstOrDefault();

        var commands = new Dictionary<string, MethodInfo>(StringComparer.OrdinalIgnoreCase);
        foreach (var plugin in files.Skip(1))
            foreach (var type in Assembly.LoadFrom(plugin).GetTypes())
                foreach (var method in type.GetMethods())
                {
                    // A method whose signature names a type the runtime lacks (WPF) cannot be a command here.
                    try
                    {
                        foreach (CommandMethodAttribute a in method.GetCustomAttributes(typeof(CommandMethodAttribute), false))
                            commands[a.GlobalName] = method;
                    }
                    catch (FileNotFoundException) { }
                }

        while (true)
        {
            document = Application.DocumentManager.MdiActiveDocument;
            Console.Write("\nCommand: ");
            var line = document.Pending.Count > 0 ? document.Pending.Dequeue() : Console.In.ReadLine();
            if (line == null || line.Trim().Equals("QUIT", StringComparison.OrdinalIgnoreCase)) return 0;
            line = line.Trim();
            if (line.Length == 0) continue;
            try
            {
                if (line.Equals("SAVE", StringComparison.OrdinalIgnoreCase)) document.Database.SaveAs(document.Name, DwgVersion.Current);
                else if (commands.TryGetValue(line, out var method))
                    method.Invoke(method.IsStatic ? null : Activator.CreateInstance(method.DeclaringType), null);
                else Console.Write("Unknown command \"" + line + "\".");
            }
            catch (System.Exception e)
            {
                Console.Write("\n" + (e is TargetInvocationException && e.InnerException != null ? e.InnerException : e));
            }
        }
    }
}
