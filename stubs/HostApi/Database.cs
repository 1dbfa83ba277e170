// Stand-in for the CAD host's Autodesk.AutoCAD.DatabaseServices core: a plain in-memory drawing
// with object ids, owners, symbol tables and transactions. A transaction remembers the state of
// every object it opens; Commit keeps the changes, and a transaction disposed without Commit puts
// the opened objects back and removes the objects created under it. An object stays open, for read
// or for write, until the outermost transaction ends; the members that need it open check that.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using Autodesk.AutoCAD.Runtime;

namespace Autodesk.AutoCAD.DatabaseServices
{
    public enum OpenMode { ForRead = 0, ForWrite = 1, ForNotify = 2 }
    public enum DuplicateRecordCloning { NotApplicable = 0, Ignore = 1, Replace = 2 }
    public enum DwgVersion { Current = 0 }
    public enum BlockScaling { Any = 0, Uniform = 1 }

    public struct ObjectId : IEquatable<ObjectId>
    {
        private readonly Database db;
        internal readonly long Handle;
        internal ObjectId(Database db, long handle) { this.db = db; Handle = handle; }

        public static ObjectId Null => default(ObjectId);
        public bool IsNull => db == null;
        public Database Database => db;
        public bool IsErased => db?.Find(Handle)?.IsErased ?? true;
        public RXClass ObjectClass => RXObject.GetClass(db.Find(Handle).GetType());

        public DBObject GetObject(OpenMode mode)
        {
            var tr = db.TransactionManager.TopTransaction ?? throw new InvalidOperationException("eNoActiveTransactions");
            return tr.GetObject(this, mode);
        }

        public bool Equals(ObjectId other) => db == other.db && Handle == other.Handle;
        public override bool Equals(object obj) => obj is ObjectId o && Equals(o);
        public override int GetHashCode() => Handle.GetHashCode();
        public static bool operator ==(ObjectId a, ObjectId b) => a.Equals(b);
        public static bool operator !=(ObjectId a, ObjectId b) => !a.Equals(b);
        public override string ToString() => "(" + Handle.ToString("X") + ")";
    }

    /// <summary>Enumerates by index, so ids may be removed while a loop runs over it.</summary>
    public class ObjectIdCollection : IEnumerable<ObjectId>
    {
        private readonly List<ObjectId> ids = new List<ObjectId>();
        public int Count => ids.Count;
        public ObjectId this[int index] { get => ids[index]; set => ids[index] = value; }
        public int Add(ObjectId value) { ids.Add(value); return ids.Count - 1; }
        public void Remove(ObjectId value) { ids.Remove(value); }
        public bool Contains(ObjectId value) => ids.Contains(value);
        public void Clear() { ids.Clear(); }

        public IEnumerator<ObjectId> GetEnumerator()
        {
            for (int i = 0; i < ids.Count; i++) yield return ids[i];
        }
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class IdMapping : DisposableWrapper { }

    public abstract class Drawable : RXObject { }

    public abstract class DBObject : Drawable
    {
        internal Database db;
        internal long handle, owner, extensionDictionary;
        internal bool erased, readEnabled, writeEnabled;
        internal List<ObjectId> children = new List<ObjectId>();

        public ObjectId ObjectId => db == null ? ObjectId.Null : new ObjectId(db, handle);
        public ObjectId OwnerId => db == null || owner == 0 ? ObjectId.Null : new ObjectId(db, owner);
        public Database Database => db;
        public bool IsErased => erased;
        public ObjectId ExtensionDictionary => extensionDictionary == 0 ? ObjectId.Null : new ObjectId(db, extensionDictionary);

        public void Erase() => Erase(true);
        /// <summary>
        /// No check that the object is open for write is made here, unlike AutoCAD, which throws
        /// eNotOpenForWrite when erasing an object that was opened only for read.
        /// </summary>
        public void Erase(bool erasing) { Touch(); erased = erasing; }
        public void UpgradeOpen() { Touch(); writeEnabled = true; }
        internal void CheckReadEnabled() { if (!readEnabled) throw new InvalidOperationException("eNotOpenForRead"); }
        internal void CheckWriteEnabled() { if (!writeEnabled) throw new InvalidOperationException("eNotOpenForWrite"); }

        internal void Touch() { db?.TransactionManager.TopTransaction?.Track(this); }

        /// <summary>The ids this object owns that are not erased.</summary>
        internal IEnumerable<ObjectId> Live => children.Where(id => !db.Find(id.Handle).erased).ToList();

        /// <summary>Reads and writes this object's own values as attributes of its file element.</summary>
        internal virtual void Write(XElement e) { }
        internal virtual void Read(XElement e) { }
        /// <summary>Called once the object has an id in a database.</summary>
        internal virtual void OnAdded() { }
        /// <summary>Points references at the destination drawing after a copy between drawings.</summary>
        internal virtual void Remap(Database source) { }

        internal DBObject Memento()
        {
            var m = (DBObject)MemberwiseClone();
            m.children = new List<ObjectId>(children);
            return m;
        }

        internal void RestoreFrom(DBObject m)
        {
            for (var t = GetType(); t != null && t != typeof(DisposableWrapper); t = t.BaseType)
                foreach (var f in t.GetFields(BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.DeclaredOnly))
                    f.SetValue(this, f.GetValue(m));
            children = new List<ObjectId>(m.children);
        }
    }

    public class DBDictionaryEntry
    {
        internal DBDictionaryEntry(string key, ObjectId value) { Key = key; Value = value; }
        public string Key { get; }
        public ObjectId Value { get; }
    }

    public class DBDictionary : DBObject, IEnumerable<DBDictionaryEntry>
    {
        public ObjectId GetAt(string entryName)
            => Live.FirstOrDefault(id => (db.Find(id.Handle) as DBObjectWithKey)?.Key == entryName);
        public IEnumerator<DBDictionaryEntry> GetEnumerator()
            => Live.Select(id => new DBDictionaryEntry((db.Find(id.Handle) as DBObjectWithKey)?.Key, id)).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A dictionary entry's object carries its key in the drawing file.</summary>
    public abstract class DBObjectWithKey : DBObject
    {
        internal string Key;
        internal override void Write(XElement e) => e.SetAttributeValue("key", Key);
        internal override void Read(XElement e) => Key = (string)e.Attribute("key");
    }

    public class Transaction : RXObject
    {
        private readonly TransactionManager manager;
        internal readonly Transaction Parent;
        private readonly Dictionary<DBObject, DBObject> mementos = new Dictionary<DBObject, DBObject>();
        private readonly List<DBObject> created = new List<DBObject>();
        private bool ended;

        internal Transaction(TransactionManager manager, Transaction parent) { this.manager = manager; Parent = parent; }

        public DBObject GetObject(ObjectId id, OpenMode mode) => GetObject(id, mode, false, false);
        public DBObject GetObject(ObjectId id, OpenMode mode, bool openErased) => GetObject(id, mode, openErased, false);

        public DBObject GetObject(ObjectId id, OpenMode mode, bool openErased, bool forceOpenOnLockedLayer)
        {
            var o = id.Database?.Find(id.Handle) ?? throw new InvalidOperationException("eNullObjectId");
            if (o.erased && !openErased) throw new InvalidOperationException("eWasErased");
            Track(o);
            o.readEnabled = true;
            if (mode == OpenMode.ForWrite) o.writeEnabled = true;
            return o;
        }

        internal void Track(DBObject o)
        {
            if (!ended && !mementos.ContainsKey(o)) mementos[o] = o.Memento();
        }

        internal void Created(DBObject o) { created.Add(o); }

        /// <summary>
        /// The body is empty, unlike AutoCAD, where this call hands the new object to the
        /// transaction; here Database.AddObject already records it with the top transaction, so an
        /// abort still removes it.
        /// </summary>
        public void AddNewlyCreatedDBObject(DBObject obj, bool add) { }

        public void Commit()
        {
            if (ended) return;
            ended = true;
            if (Parent != null)
            {
                foreach (var pair in mementos)
                    if (!Parent.mementos.ContainsKey(pair.Key)) Parent.mementos[pair.Key] = pair.Value;
                Parent.created.AddRange(created);
            }
            else foreach (var o in mementos.Keys) o.readEnabled = o.writeEnabled = false;
            manager.End(this);
        }

        public void Abort()
        {
            if (ended) return;
            ended = true;
            foreach (var pair in mementos) pair.Key.RestoreFrom(pair.Value);
            for (int i = created.Count - 1; i >= 0; i--) created[i].db?.Remove(created[i]);
            manager.End(this);
        }

        protected override void DeleteUnmanagedObject() { Abort(); }
    }

    public class TransactionManager : RXObject
    {
        private readonly List<Transaction> open = new List<Transaction>();
        internal TransactionManager() { }

        public Transaction TopTransaction => open.Count == 0 ? null : open[open.Count - 1];

        public Transaction StartTransaction()
        {
            var tr = new Transaction(this, TopTransaction);
            open.Add(tr);
            return tr;
        }

        internal void End(Transaction tr) { open.Remove(tr); }
    }

    public sealed class Database : DisposableWrapper
    {
        internal readonly SortedDictionary<long, DBObject> objects = new SortedDictionary<long, DBObject>();
        private long nextHandle = 1;

        /// <summary>
        /// noDocument is ignored in this stub, unlike AutoCAD, where it decides whether the new
        /// database is tied to the current document.
        /// </summary>
        public Database(bool buildDefaultDrawing, bool noDocument)
        {
            transactionManager = new TransactionManager();
            if (buildDefaultDrawing) BuildDefaultDrawing();
        }

        private readonly TransactionManager transactionManager;
        /// <summary>A disposed database, such as a document's that a caller disposed, can no longer be used.</summary>
        public TransactionManager TransactionManager => IsDisposed ? throw new ObjectDisposedException("Database") : transactionManager;
        public string Filename { get; private set; } = "";

        public ObjectId BlockTableId => IdOf<BlockTable>();
        public ObjectId LayerTableId => IdOf<LayerTable>();
        public ObjectId TextStyleTableId => IdOf<TextStyleTable>();
        public ObjectId CurrentSpaceId => SymbolUtilityServices.GetBlockModelSpaceId(this);

        private ObjectId IdOf<T>() where T : DBObject => All<T>().FirstOrDefault()?.ObjectId ?? ObjectId.Null;

        private void BuildDefaultDrawing()
        {
            var blocks = AddObject(new BlockTable(), null);
            AddObject(new BlockTableRecord { Name = BlockTableRecord.ModelSpace }, blocks);
            AddObject(new BlockTableRecord { Name = BlockTableRecord.PaperSpace }, blocks);
            AddObject(new LayerTableRecord { Name = "0" }, AddObject(new LayerTable(), null));
            AddObject(new TextStyleTableRecord { Name = "Standard" }, AddObject(new TextStyleTable(), null));
        }

        internal DBObject Find(long handle) => objects.TryGetValue(handle, out var o) ? o : null;
        internal IEnumerable<T> All<T>() where T : DBObject => objects.Values.OfType<T>().Where(o => !o.erased).ToList();

        internal T AddObject<T>(T o, DBObject ownerObject, long handle = 0) where T : DBObject
        {
            o.db = this;
            o.handle = handle == 0 ? nextHandle : handle;
            nextHandle = Math.Max(nextHandle, o.handle + 1);
            o.owner = ownerObject?.handle ?? 0;
            objects[o.handle] = o;
            if (ownerObject != null) { ownerObject.Touch(); ownerObject.children.Add(o.ObjectId); }
            TransactionManager.TopTransaction?.Created(o);
            o.OnAdded();
            return o;
        }

        internal void Remove(DBObject o)
        {
            foreach (var child in o.children.ToList())
            {
                var c = Find(child.Handle);
                if (c != null) Remove(c);
            }
            Find(o.owner)?.children.Remove(o.ObjectId);
            objects.Remove(o.handle);
        }

        /// <summary>
        /// The share mode, code page conversion flag and password are ignored in this stub, unlike
        /// AutoCAD, which applies them when it opens the file.
        /// </summary>
        public void ReadDwgFile(string fileName, FileShare shareMode, bool allowCPConversion, string password)
        {
            objects.Clear();
            DrawingFile.Read(this, fileName);
            Filename = fileName;
        }

        public void SaveAs(string fileName, DwgVersion version)
        {
            DrawingFile.Write(this, fileName);
            Filename = fileName;
        }

        /// <summary>
        /// The mapping and deferTranslation arguments are ignored, so the IdMapping stays empty,
        /// unlike AutoCAD, which fills it with a pair of source and clone ids for each copied
        /// object.
        /// </summary>
        public void WblockCloneObjects(ObjectIdCollection identifiers, ObjectId id, IdMapping mapping, DuplicateRecordCloning cloning, bool deferTranslation)
        {
            var destination = id.Database;
            var ownerObject = destination.Find(id.Handle);
            foreach (var source in identifiers)
            {
                var o = Find(source.Handle);
                if (o is BlockTableRecord record) destination.CloneBlock(record, cloning);
                else destination.CloneInto(o, ownerObject);
            }
        }

        /// <summary>Copies an object and everything it owns from another drawing into ownerObject.</summary>
        internal DBObject CloneInto(DBObject o, DBObject ownerObject)
        {
            var e = new XElement("o");
            o.Write(e);
            var copy = (DBObject)Activator.CreateInstance(o.GetType(), true);
            copy.Read(e);
            AddObject(copy, ownerObject);
            copy.Remap(o.db);
            foreach (var child in o.Live) CloneInto(o.db.Find(child.Handle), copy);
            return copy;
        }

        internal ObjectId CloneBlock(BlockTableRecord record, DuplicateRecordCloning cloning)
        {
            var blocks = (BlockTable)Find(BlockTableId.Handle);
            var existing = blocks.Has(record.Name) ? (BlockTableRecord)Find(blocks[record.Name].Handle) : null;
            if (existing != null && cloning != DuplicateRecordCloning.Replace) return existing.ObjectId;
            if (existing == null) existing = (BlockTableRecord)AddObject(new BlockTableRecord { Name = record.Name }, blocks);
            foreach (var child in existing.children.ToList()) Remove(Find(child.Handle));
            var e = new XElement("o");
            record.Write(e);
            existing.Read(e);
            foreach (var child in record.Live) CloneInto(record.db.Find(child.Handle), existing);
            return existing.ObjectId;
        }
    }

    public static class SymbolUtilityServices
    {
        public static ObjectId GetBlockModelSpaceId(Database db) => Block(db, BlockTableRecord.ModelSpace);
        public static ObjectId GetBlockPaperSpaceId(Database db) => Block(db, BlockTableRecord.PaperSpace);
        private static ObjectId Block(Database db, string name) => ((BlockTable)db.Find(db.BlockTableId.Handle))[name];
    }

    public class HostApplicationServices : RXObject
    {
        internal static string RootFolder = "";
        public static HostApplicationServices Current { get; } = new HostApplicationServices();
        public virtual string AllUsersRootFolder => RootFolder;
    }
}

namespace Autodesk.AutoCAD.Internal.DatabaseServices
{
    using System.Xml.Linq;
    using Autodesk.AutoCAD.DatabaseServices;

    /// <summary>A dynamic block's graph: its nodes are the objects it owns, numbered from 1.</summary>
    public class EvalGraph : DBObjectWithKey
    {
        public int[] GetAllNodes() => Enumerable.Range(1, Live.Count()).ToArray();
        public DBObject GetNode(uint nodeId, OpenMode mode, Transaction transaction)
            => transaction.GetObject(Live.ElementAt((int)nodeId - 1), mode);
    }
}
