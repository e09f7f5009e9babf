// Stand-in for AutoCAD, the CAD host that loads the plug-ins, which is not rebuilt here: a console
// program that reads typed lines from standard input as AutoCAD's command line does for them.
//   NETLOAD <path>   loads a plug-in and registers each CommandMethod by its global name
//   <global name>    runs that command's method on a new instance of its class
//   NEW <name>       opens a drawing and makes it the active one
//   CLOSE            closes the active drawing; the last drawing still open becomes active
//   ALERT <text>     shows a modal alert
//   QUIT             quits AutoCAD
using System;
using System.Collections.Generic;
using System.Reflection;
using Autodesk.AutoCAD.ApplicationServices.Core;
using Autodesk.AutoCAD.Runtime;

namespace AutoCAD
{
    internal static class Program
    {
        private static readonly Dictionary<string, MethodInfo> commands = new Dictionary<string, MethodInfo>(StringComparer.OrdinalIgnoreCase);

        private static void Main()
        {
            string line;
            while ((line = Console.ReadLine()) != null)
            {
                Console.WriteLine("Command: " + line);
                string[] words = line.Trim().Split(new[] { ' ' }, 2);
                string argument = words.Length > 1 ? words[1] : "";
                try
                {
                    switch (words[0].ToUpperInvariant())
                    {
                        case "NETLOAD": Netload(argument); break;
                        case "NEW": Application.DocumentManager.Add(argument); break;
                        case "CLOSE": Application.DocumentManager.MdiActiveDocument.CloseAndDiscard(); break;
                        case "ALERT": Application.ShowAlertDialog(argument); break;
                        case "QUIT": Application.Quit(); break;
                        default: Run(words[0]); break;
                    }
                }
                catch (Exception e)
                {
                    Console.WriteLine((e.InnerException ?? e).Message);
                }
            }
        }

        private static void Netload(string path)
        {
            foreach (Type type in Assembly.LoadFrom(path).GetTypes())
            {
                foreach (MethodInfo method in type.GetMethods())
                {
                    CommandMethodAttribute command = method.GetCustomAttribute<CommandMethodAttribute>();
                    if (command != null)
                    {
                        commands[command.GlobalName] = method;
                    }
                }
            }
        }

        private static void Run(string name)
        {
            if (!commands.TryGetValue(name, out MethodInfo method))
            {
                Console.WriteLine("Unknown command \"" + name + "\".");
                return;
            }
            method.Invoke(Activator.CreateInstance(method.DeclaringType), null);
        }
    }
}
