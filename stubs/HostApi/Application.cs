// Stand-in for the CAD host's application, documents, editor and bindings: the members the
// plug-ins call. Editor prompts read the host program's typed input and messages go to the console.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.EditorInput;
using Autodesk.AutoCAD.Geometry;
using Autodesk.AutoCAD.Windows.Data;

namespace Autodesk.AutoCAD.ApplicationServices.Core
{
    public static class Application
    {
        private static readonly Dictionary<string, object> variables = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase)
        {
            ["CMDECHO"] = (short)1, ["ATTREQ"] = (short)1, ["TPSTATE"] = 0, ["CPROFILE"] = "<<Unnamed Profile>>",
        };

        public static DocumentCollection DocumentManager { get; } = new DocumentCollection();

        /// <summary>
        /// An unknown name gives null in this stub, unlike AutoCAD, which throws; only CMDECHO,
        /// ATTREQ, TPSTATE and CPROFILE are set at the start.
        /// </summary>
        public static object GetSystemVariable(string name) => variables.TryGetValue(name, out var v) ? v : null;

        public static void SetSystemVariable(string name, object value)
        {
            variables[name] = value is int i && variables.TryGetValue(name, out var old) && old is short ? (short)i : value;
            Autodesk.AutoCAD.ApplicationServices.Application.UIBindings.SystemVariables[name].Changed();
        }

        /// <summary>
        /// Does nothing here, unlike AutoCAD, which updates the display.
        /// </summary>
        public static void UpdateScreen() { }
    }
}

namespace Autodesk.AutoCAD.ApplicationServices
{
    public static class Application
    {
        public static DocumentCollection DocumentManager => Core.Application.DocumentManager;
        public static object GetSystemVariable(string name) => Core.Application.GetSystemVariable(name);
        public static void SetSystemVariable(string name, object value) => Core.Application.SetSystemVariable(name, value);
        public static void UpdateScreen() => Core.Application.UpdateScreen();

        /// <summary>The host's COM application object, reached by late binding.</summary>
        public static object AcadApplication { get; } = new AcadApplicationObject();

        public static DataBindings UIBindings { get; } = new DataBindings();

        public static DialogResult ShowModalDialog(Form formToShow) => formToShow.ShowDialog();

        /// <summary>Shows the form and returns when it closes, since the host program has no other window.</summary>
        public static void ShowModelessDialog(Form formToShow) => formToShow.ShowDialog();
    }

    /// <summary>The COM application's members that are called by name.</summary>
    public class AcadApplicationObject
    {
        /// <summary>
        /// Does nothing here, whereas the AutoCAD method zooms the view to the drawing extents.
        /// </summary>
        public void ZoomExtents() { }

        /// <summary>There is no COM here: the class whose ProgId attribute is progId stands for the COM object.</summary>
        public object GetInterfaceObject(string progId)
            => AppDomain.CurrentDomain.GetAssemblies().SelectMany(a => a.GetTypes())
                   .FirstOrDefault(t => (Attribute.GetCustomAttribute(t, typeof(System.Runtime.InteropServices.ProgIdAttribute)) as System.Runtime.InteropServices.ProgIdAttribute)?.Value == progId)
                   is Type t ? Activator.CreateInstance(t) : throw new ArgumentException("Problem in loading application: " + progId);
    }

    public sealed class DocumentLock : IDisposable
    {
        /// <summary>
        /// Releases nothing, since LockDocument here takes no lock, unlike AutoCAD's document lock.
        /// </summary>
        public void Dispose() { }
    }

    public sealed class Document
    {
        internal readonly Queue<string> Pending = new Queue<string>();
        internal Document(Database database, string name) { Database = database; Name = name; Editor = new Editor(this); }

        public Database Database { get; }
        public string Name { get; }
        public Editor Editor { get; }
        public TransactionManager TransactionManager => Database.TransactionManager;
        public DocumentLock LockDocument() => new DocumentLock();

        /// <summary>Queues the text as typed input; control characters that cancel commands are dropped.</summary>
        public void SendStringToExecute(string command, bool activate, bool wrapUpInactiveDoc, bool echoCommand)
            => Pending.Enqueue(new string(command.Where(c => !char.IsControl(c)).ToArray()).Trim());
    }

    public sealed class DocumentCollection
    {
        internal DocumentCollection() { }
        public Document MdiActiveDocument { get; internal set; }
    }

    public static class DocumentCollectionExtension
    {
        /// <summary>Opens a drawing file as the active document.</summary>
        public static Document Open(this DocumentCollection docCol, string fileName, bool forReadOnly)
        {
            var db = new Database(false, false);
            db.ReadDwgFile(fileName, FileShare.Read, true, "");
            // forReadOnly is ignored here, and the drawing is read without being shown; AutoCAD
            // opens the drawing read-only when it is true.
            return docCol.MdiActiveDocument = new Document(db, fileName);
        }
    }
}

namespace Autodesk.AutoCAD.Windows.Data
{
    public sealed class DataBindings
    {
        public SystemVariableCollection SystemVariables { get; } = new SystemVariableCollection();
    }

    public sealed class SystemVariableCollection
    {
        private readonly Dictionary<string, SystemVariable> variables = new Dictionary<string, SystemVariable>(StringComparer.OrdinalIgnoreCase);
        public SystemVariable this[string name]
            => variables.TryGetValue(name, out var v) ? v : variables[name] = new SystemVariable(name);
    }

    public sealed class SystemVariable : INotifyPropertyChanged
    {
        internal SystemVariable(string name) { Name = name; }
        public string Name { get; }
        public object Value => ApplicationServices.Core.Application.GetSystemVariable(Name);
        public event PropertyChangedEventHandler PropertyChanged;
        internal void Changed() => PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Value"));
    }
}

namespace Autodesk.AutoCAD.Windows
{
    /// <summary>The host's own windows; none is opened here.</summary>
    public static class Window { }
}

namespace Autodesk.AutoCAD.EditorInput
{
    using Autodesk.AutoCAD.ApplicationServices;

    public enum PromptStatus { OK = 5100, Cancel = -5002, None = 5000, Error = -5001 }

    public class PromptResult
    {
        internal PromptResult(PromptStatus status) { Status = status; }
        public PromptStatus Status { get; }
    }

    public class PromptPointResult : PromptResult
    {
        internal PromptPointResult(PromptStatus status, Point3d value) : base(status) { Value = value; }
        public Point3d Value { get; }
    }

    public class PromptEntityResult : PromptResult
    {
        internal PromptEntityResult(PromptStatus status, ObjectId id) : base(status) { ObjectId = id; }
        public ObjectId ObjectId { get; }
    }

    public class SelectedObject
    {
        internal SelectedObject(ObjectId id) { ObjectId = id; }
        public ObjectId ObjectId { get; }
    }

    public class SelectionSet
    {
        private readonly List<SelectedObject> items;
        internal SelectionSet(IEnumerable<ObjectId> ids) { items = ids.Select(id => new SelectedObject(id)).ToList(); }
        public int Count => items.Count;
        public SelectedObject this[int index] => items[index];
    }

    public class PromptSelectionResult : PromptResult
    {
        internal PromptSelectionResult(PromptStatus status, SelectionSet value) : base(status) { Value = value; }
        public SelectionSet Value { get; }
    }

    public class PromptPointOptions
    {
        public PromptPointOptions(string message) { Message = message; }
        public string Message { get; }
    }

    public class PromptEntityOptions
    {
        internal readonly List<Type> Allowed = new List<Type>();
        internal string Reject = "";
        public PromptEntityOptions(string message) { Message = message; }
        public string Message { get; }
        public void SetRejectMessage(string message) { Reject = message; }
        /// <summary>
        /// exactMatch is ignored here, so subclasses pass too, and no earlier SetRejectMessage call
        /// is required. AutoCAD admits only the exact class when exactMatch is true, and throws if
        /// no reject message was set first.
        /// </summary>
        public void AddAllowedClass(Type type, bool exactMatch) { Allowed.Add(type); }
    }

    public sealed class Editor
    {
        private readonly Document document;
        internal Editor(Document document) { this.document = document; }

        public void WriteMessage(string message, params object[] parameter)
            => Console.Write(parameter.Length == 0 ? message : string.Format(message, parameter));

        private string Ask(string message)
        {
            WriteMessage(message.TrimStart('\n') + " ");
            return Console.In.ReadLine()?.Trim();
        }

        /// <summary>Reads a point typed as x,y or x,y,z; an empty line or the end of input cancels.</summary>
        public PromptPointResult GetPoint(PromptPointOptions options)
        {
            var line = Ask(options.Message);
            if (string.IsNullOrEmpty(line)) return new PromptPointResult(PromptStatus.Cancel, Point3d.Origin);
            return new PromptPointResult(PromptStatus.OK, Entity.ParsePoint(line));
        }

        /// <summary>Reads an entity's handle; a handle of another class is refused and asked again.</summary>
        public PromptEntityResult GetEntity(PromptEntityOptions options)
        {
            while (true)
            {
                var line = Ask(options.Message);
                if (string.IsNullOrEmpty(line)) return new PromptEntityResult(PromptStatus.Cancel, ObjectId.Null);
                long.TryParse(line, NumberStyles.HexNumber, CultureInfo.InvariantCulture, out var handle);
                var o = document.Database.Find(handle);
                if (o is Entity && !o.IsErased && (options.Allowed.Count == 0 || options.Allowed.Any(t => t.IsInstanceOfType(o))))
                    return new PromptEntityResult(PromptStatus.OK, o.ObjectId);
                WriteMessage(o is Entity ? options.Reject : "\n*Invalid selection*");
            }
        }

        /// <summary>The last entity added to the current space that is not erased.</summary>
        public PromptSelectionResult SelectLast()
        {
            var last = ((BlockTableRecord)document.Database.Find(document.Database.CurrentSpaceId.Handle)).Cast<ObjectId>().Reverse().Take(1).ToList();
            return last.Count == 0 ? new PromptSelectionResult(PromptStatus.Error, null) : new PromptSelectionResult(PromptStatus.OK, new SelectionSet(last));
        }

        /// <summary>Runs a host command; -INSERTCONTENT file block point scale(s) rotation is the one the plug-ins send.</summary>
        public void Command(params object[] parameter)
        {
            // Only -INSERTCONTENT is carried out here; any other command throws, whereas AutoCAD
            // runs it.
            if (!"-INSERTCONTENT".Equals(parameter[0] as string, StringComparison.OrdinalIgnoreCase))
                throw new InvalidOperationException("Unknown command " + parameter[0]);
            var db = document.Database;
            var source = new Database(false, true);
            source.ReadDwgFile((string)parameter[1], FileShare.Read, true, "");
            var sourceBlocks = (BlockTable)source.Find(source.BlockTableId.Handle);
            using (var tr = db.TransactionManager.StartTransaction())
            {
                var block = db.CloneBlock((BlockTableRecord)source.Find(sourceBlocks[(string)parameter[2]].Handle), DuplicateRecordCloning.Ignore);
                var space = (BlockTableRecord)tr.GetObject(db.CurrentSpaceId, OpenMode.ForWrite);
                var x = Convert.ToDouble(parameter[4]);
                var y = parameter.Length > 6 ? Convert.ToDouble(parameter[5]) : x;
                space.AppendEntity(new BlockReference((Point3d)parameter[3], block) { ScaleFactors = new Scale3d(x, y, x) });
                tr.Commit();
            }
        }
    }
}
