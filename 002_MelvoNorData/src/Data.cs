using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using MelvoNor.Files;

namespace MelvoNor.Data
{
    public interface ITransaction
    {
        IEnumerable<JournalItem> Journal();
        void Commit();
        void Rollback();
    }

    /// <summary>
    /// To undo a change, Data is written back at Position of the file with this Handle.
    /// </summary>
    public class JournalItem
    {
        public JournalItem(ulong handle, ulong position, byte[] data)
        {
            Handle = handle;
            Position = position;
            Data = data;
        }

        public ulong Handle { get; private set; }
        public ulong Position { get; private set; }
        public byte[] Data { get; private set; }
    }

    public class Row<TKey, TRecord>
    {
        public Row(TKey key, TRecord record)
        {
            Key = key;
            Record = record;
        }

        public TKey Key { get; private set; }
        public TRecord Record { get; private set; }
    }

    /// <summary>
    /// Names a table in the file's catalog.
    /// </summary>
    public class Locator
    {
        public Locator(string name)
        {
            Name = name;
        }

        public string Name { get; private set; }
    }

    /// <summary>
    /// Commits its participants in turn under the file's lock.
    /// </summary>
    public class Transaction
    {
        readonly StorageEngine engine;
        readonly ITransaction[] participants;

        public Transaction(StorageEngine engine, params ITransaction[] participants)
        {
            this.engine = engine;
            this.participants = participants;
        }

        public void Commit()
        {
            lock (engine.RawFile.SyncRoot)
                foreach (var participant in participants)
                    participant.Commit();
        }
    }

    /// <summary>
    /// The whole database in one file. Offset 0: 16-byte header (8 bytes magic, int format
    /// version 1, 4 zero bytes). Offset 16: the catalog, an XTable from table name to SchemeEntry.
    /// Everything else (tables, data blocks, blobs) is appended after it.
    /// </summary>
    public sealed class StorageEngine : IDisposable
    {
        static readonly byte[] Header = Encoding.ASCII.GetBytes("MVNRDB\0\0").Concat(BitConverter.GetBytes(1)).Concat(new byte[4]).ToArray();

        internal readonly RawFile RawFile;

        public StorageScheme Scheme { get; private set; }

        StorageEngine(RawFile rawFile)
        {
            RawFile = rawFile;
            Scheme = new StorageScheme(rawFile, new XTable<string, SchemeEntry>(rawFile, (ulong)Header.Length));
        }

        /// <summary>
        /// Opens the file, or creates it when it is missing or empty.
        /// </summary>
        public static StorageEngine FromFile(string path)
        {
            var rawFile = new RawFile(path);
            try
            {
                if (rawFile.Length == 0)
                {
                    rawFile.Write(0, Header, 0, Header.Length);
                    rawFile.Flush();
                }
                else if (!rawFile.Read(0, Header.Length).SequenceEqual(Header))
                    throw new InvalidDataException("Not a MelvoNor database: " + path);

                return new StorageEngine(rawFile);
            }
            catch
            {
                rawFile.Dispose();
                throw;
            }
        }

        /// <summary>
        /// Releases the file; uncommitted changes are lost.
        /// </summary>
        public void Dispose()
        {
            RawFile.Dispose();
        }
    }

    /// <summary>
    /// A catalog entry: where a table's header lies, and its key and record types.
    /// </summary>
    class SchemeEntry
    {
        public ulong Offset { get; set; }
        public string KeyType { get; set; }
        public string RecordType { get; set; }
    }

    /// <summary>
    /// The catalog of tables. Each open returns a new table object over the committed state.
    /// </summary>
    public sealed class StorageScheme
    {
        readonly RawFile rawFile;
        readonly XTable<string, SchemeEntry> catalog;

        internal StorageScheme(RawFile rawFile, XTable<string, SchemeEntry> catalog)
        {
            this.rawFile = rawFile;
            this.catalog = catalog;
        }

        /// <summary>
        /// Given to tables created later; no storage effect.
        /// </summary>
        public uint BlockCapacity { get; set; }
        public uint CacheCapacity { get; set; }

        /// <summary>
        /// The type's full name and its assembly's simple name, so versions do not matter.
        /// </summary>
        static string NameOf(Type type)
        {
            return type.FullName + ", " + type.Assembly.GetName().Name;
        }

        static Type Resolve(string name)
        {
            return Type.GetType(name, an => AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(a => a.GetName().Name == an.Name), null, true);
        }

        /// <summary>
        /// The new table is recorded in the catalog; Commit makes that durable.
        /// </summary>
        public XTable<TKey, TRecord> CreateXTable<TKey, TRecord>(Locator locator)
        {
            if (catalog.Exists(locator.Name))
                throw new InvalidOperationException("The table already exists: " + locator.Name);

            var table = new XTable<TKey, TRecord>(rawFile, rawFile.Length);
            table.BlockCapacity = BlockCapacity;
            table.CacheCapacity = CacheCapacity;

            catalog[locator.Name] = new SchemeEntry { Offset = table.Offset, KeyType = NameOf(typeof(TKey)), RecordType = NameOf(typeof(TRecord)) };
            return table;
        }

        /// <summary>
        /// Null when the table does not exist.
        /// </summary>
        public XTable<TKey, TRecord> OpenXTable<TKey, TRecord>(Locator locator)
        {
            SchemeEntry entry;
            if (!catalog.TryGet(locator.Name, out entry))
                return null;

            if (entry.KeyType != NameOf(typeof(TKey)) || entry.RecordType != NameOf(typeof(TRecord)))
                throw new InvalidCastException(string.Format("The table {0} holds {1} keys and {2} records", locator.Name, entry.KeyType, entry.RecordType));

            return new XTable<TKey, TRecord>(rawFile, entry.Offset);
        }

        /// <summary>
        /// The key and record types are read from the catalog.
        /// </summary>
        public XTable OpenXTable(Locator locator)
        {
            SchemeEntry entry;
            if (!catalog.TryGet(locator.Name, out entry))
                return null;

            var type = typeof(XTable<,>).MakeGenericType(Resolve(entry.KeyType), Resolve(entry.RecordType));
            return new XTable(Activator.CreateInstance(type, rawFile, entry.Offset));
        }

        public void Commit()
        {
            catalog.Commit();
        }
    }
}
