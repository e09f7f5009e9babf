// Stand-in for AutoCAD's .NET API, which can't be had here: only the members that the plug-ins and
// the console host in Program.cs use, in the namespaces that the plug-ins name.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.AutoCAD.Runtime
{
    [Flags]
    public enum CommandFlags
    {
        Session = 1,
        NoUndoMarker = 2,
    }

    /// <summary>Marks a method as a command that NETLOAD registers under its global name.</summary>
    [AttributeUsage(AttributeTargets.Method)]
    public sealed class CommandMethodAttribute : Attribute
    {
        public CommandMethodAttribute(string globalName, CommandFlags flags)
        {
            GlobalName = globalName;
        }

        public string GlobalName { get; }
    }
}

namespace Autodesk.AutoCAD.ApplicationServices.Core
{
    public static class Application
    {
        public static DocumentCollection DocumentManager { get; } = new DocumentCollection();

        public static event BeginQuitEventHandler BeginQuit;

        public static event EventHandler EnterModal;

        public static event EventHandler LeaveModal;

        /// <summary>Shows a modal alert: EnterModal, the message, LeaveModal.</summary>
        public static void ShowAlertDialog(string message)
        {
            EnterModal?.Invoke(null, EventArgs.Empty);
            Console.WriteLine(message);
            LeaveModal?.Invoke(null, EventArgs.Empty);
        }

        public static void Quit()
        {
            BeginQuit?.Invoke(null, EventArgs.Empty);
            Environment.Exit(0);
        }
    }
}

namespace Autodesk.AutoCAD.ApplicationServices
{
    public delegate void BeginQuitEventHandler(object sender, EventArgs e);

    public delegate void DocumentCollectionEventHandler(object sender, DocumentCollectionEventArgs e);

    public delegate void DocumentBeginCloseEventHandler(object sender, DocumentBeginCloseEventArgs e);

    public class DocumentCollectionEventArgs : EventArgs
    {
    }

    public class DocumentBeginCloseEventArgs : EventArgs
    {
    }

    public static class Application
    {
        /// <summary>Stands for AutoCAD's ActiveX application object, which the plug-ins hand to their server.</summary>
        public static object AcadApplication { get; } = new object();

        public static DocumentCollection DocumentManager => Core.Application.DocumentManager;

        public static event BeginQuitEventHandler BeginQuit
        {
            add { Core.Application.BeginQuit += value; }
            remove { Core.Application.BeginQuit -= value; }
        }
    }

    /// <summary>The open drawings; AutoCAD starts with one, which is active.</summary>
    public class DocumentCollection
    {
        private readonly List<Document> open = new List<Document> { new Document() };

        internal DocumentCollection()
        {
            MdiActiveDocument = open[0];
        }

        public Document MdiActiveDocument { get; private set; }

        public event DocumentCollectionEventHandler DocumentActivated;

        /// <summary>Opens a new drawing and makes it the active one.</summary>
        public Document Add(string templateFileName)
        {
            Document document = new Document();
            open.Add(document);
            Activate(document);
            return document;
        }

        /// <summary>Takes a closed drawing out; the last drawing still open becomes active.</summary>
        internal void Remove(Document document)
        {
            open.Remove(document);
            Activate(open.LastOrDefault());
        }

        private void Activate(Document document)
        {
            MdiActiveDocument = document;
            if (document != null)
            {
                DocumentActivated?.Invoke(this, new DocumentCollectionEventArgs());
            }
        }
    }

    public class Document
    {
        public event DocumentBeginCloseEventHandler BeginDocumentClose;

        public void CloseAndDiscard()
        {
            BeginDocumentClose?.Invoke(this, new DocumentBeginCloseEventArgs());
            Core.Application.DocumentManager.Remove(this);
        }
    }
}

// The plug-ins name these namespaces in using lines only.
namespace Autodesk.AutoCAD.DatabaseServices
{
    public class Database
    {
    }
}

namespace Autodesk.AutoCAD.EditorInput
{
    public class Editor
    {
    }
}

namespace Autodesk.AutoCAD.Geometry
{
    public struct Point3d
    {
    }
}
