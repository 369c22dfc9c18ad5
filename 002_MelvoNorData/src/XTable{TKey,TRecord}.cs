using System.Collections.Generic;
using System;
using System.Linq;
using MelvoNor.General.Buffers;
using MelvoNor.General.Collections;
using MelvoNor.Files;
using MelvoNor.Persist;

namespace MelvoNor.Data
{
    /// <summary>
    /// Provides a table consisting of many FTables, one for each key length.
    /// </summary>
    public class XTable<TKey, TRecord> : ITransaction, IEnumerable<Row<TKey, TRecord>>
    {
        /// <summary>
        /// 65 bytes: one selector byte at Offset, then two 32-byte header halves. The selector
        /// names the live half, so a commit writes the other half and then flips one byte.
        /// </summary>
        internal const ulong HEADER_SIZE = 65UL;
        const ulong HALF_HEADER_SIZE = 32UL;

        /// <summary>
        /// This is always 0 or 1. It picks the header half at Offset + 1 + ActiveHeader * 32.
        /// </summary>
        byte ActiveHeader;

        /// <summary>
        /// Gets the version of this table.
        /// </summary>
        public ushort Version { get; private set; }

        /// <summary>
        /// Gets the records count.
        /// </summary>
        public ulong Count { get; private set; }

        /// <summary>
        /// The setter is ignored once the table holds records, so stored records keep the persist
        /// they were written with.
        /// </summary>
        public IBinaryPersist<IIndexer<TRecord>> RecordPersist
        {
            get
            {
                return ServiceTable.RecordPersist;
            }
            set
            {
                if (Count != 0)
                    return;

                ServiceTable.RecordPersist = value;
            }
        }

        /// <summary>
        /// Gets or sets the key persist.
        /// </summary>
        public IKeyMap<TKey> KeyMap
        {
            get
            {
                return ServiceTable.KeyMap;
            }
            // The setter is ignored once records exist, because stored indexes were produced by
            // the current map.
            set
            {
                if (Count != 0)
                    return;

                ServiceTable.KeyMap = value;
            }
        }

        /// <summary>
        /// Gets or sets the number of tables to be cached in memory.
        /// </summary>
        public uint CacheCapacity
        {
            get
            {
                return ServiceTable.CacheCapacity;
            }
            // The value is pushed into every existing sub-table. Retrieve reads it from
            // ServiceTable when it creates new ones.
            set
            {
                if (CacheCapacity == value)
                    return;

                ServiceTable.CacheCapacity = value;

                foreach (var x in Scheme.Forward())
                {
                    var table = Retrieve(x.Key, false);
                    table.CacheCapacity = value;
                }
            }
        }

        /// <summary>
        /// Gets or sets max block capacity for each table.
        /// </summary>
        public uint BlockCapacity
        {
            get
            {
                return ServiceTable.BlockCapacity;
            }
            // The value is pushed into every existing sub-table. Retrieve copies it into
            // sub-tables created later.
            set
            {
                if (BlockCapacity == value)
                    return;

                ServiceTable.BlockCapacity = value;

                foreach (var x in Scheme.Forward())
                {
                    var table = Retrieve(x.Key, false);
                    table.BlockCapacity = value;
                }
            }
        }

        /// <summary>
        /// Gets or sets the record with the specified key.
        /// </summary>
        public TRecord this[TKey key]
        {
            get
            {
                var index = KeyMap.Direct(key);

                var table = Retrieve((uint)index.Length, false);

                if (table == null)
                    throw new KeyNotFoundException(key.ToString());

                return table[index];
            }
            // The sub-table for this key length is created on demand. Count changes by the
            // sub-table's growth: 1 for an insert, 0 for an overwrite.
            set
            {
                var index = KeyMap.Direct(key);

                var table = Retrieve((uint)index.Length, true);

                var oldCount = table.Count;       

                table[index] = value;

                // This is ulong arithmetic, so a drop wraps around and still nets out. For
                // example, old 5 and new 4 gives ulong.MaxValue, and adding that decrements Count
                // by one.
                Count += table.Count - oldCount;
            }
        }

        /// <summary>
        /// Gets the first row.
        /// </summary>
        public Row<TKey, TRecord> FirstRow
        {
            get
            {
                return Forward().FirstOrDefault();
            }
        }

        /// <summary>
        /// Gets the last row.
        /// </summary>
        public Row<TKey, TRecord> LastRow
        {
            get
            {
                return Backward().FirstOrDefault();
            }
        }

        /// <summary>
        /// Sub-tables indexed by depth (key length). PutInCache grows the array when a deeper table
        /// is loaded.
        /// </summary>
        FTable<TKey, TRecord>[] Cache = new FTable<TKey, TRecord>[8]; 
        /// <summary>
        /// All sub-tables are given this one list as their cache, so they share it.
        /// </summary>
        LinkedList<FTable<TKey, TRecord>.Link> SharedCache = new LinkedList<FTable<TKey, TRecord>.Link>();

        /// <summary>
        /// Maps each key length (depth) to the offset of its sub-table.
        /// </summary>
        /// <value>tables count = scheme.Count + 1</value>  
        FTable<uint, ulong> Scheme;

        /// <summary>
        /// Stores the rest of the info
        /// </summary>
        FTable<TKey, TRecord> ServiceTable;

        public readonly RawFile RawFile;

        public readonly ulong Offset;

        /// <summary>
        /// These are the widest bounds: one byte 0x00, and 0xFF repeated to the longest key length.
        /// Full scans use them so every depth lies inside the range.
        /// </summary>
        byte[] MinIndex = new byte[] { byte.MinValue };
        byte[] MaxIndex = new byte[] { byte.MaxValue };

        public XTable(RawFile rawFile, ulong offset)
        {
            if (rawFile == null)
                throw new ArgumentNullException("rawFile");

            Offset = offset;

            RawFile = rawFile;

            // A pending journal from an interrupted commit is replayed first. Each entry writes
            // its saved byte back to its file position, which restores the header selectors that
            // were live before the commit.
            var binaryFile = new BinaryFile(RawFile);

            var table = new FTable<ulong, byte>(RawFile, Offset + HEADER_SIZE) { Depth = 8 };

            foreach (var x in table)
            {
                binaryFile.Position = x.Key;
                binaryFile.Write(x.Record);
            }

            // The journal is emptied and committed so the replay is not repeated on the next open.
            table.Clear();
            table.Commit();

            binaryFile.Position = Offset;

            // The selector byte must be read after the replay, or a half-written commit could be
            // chosen.
            ActiveHeader = binaryFile.ReadByte();

            LoadHeader(ActiveHeader);

            switch (Version)
            {
                // A version 0 file is rewritten in place as version 1. Its byte at Offset + 64 is
                // zeroed, and the file is flushed before use.
                case 0: //Upgrade to version 1
                    {
                        Version = 1;

                        SaveHeader(ActiveHeader);

                        binaryFile.Position = Offset + 2UL * HALF_HEADER_SIZE;

                        binaryFile.Write((byte)0);

                        RawFile.Flush();
                        break;
                    }

                case 1:
                    break;

                default:
                    throw new Exception(string.Format("Unknown version {0}", Version));
            }

            // Fixed layout: the journal table sits just after the header, the scheme 257 bytes
            // after the journal, and the service table 257 bytes after the scheme.
            Scheme = new FTable<uint, ulong>(RawFile, table.Offset + table.SystemSize);
            // Scheme maps key length to the file offset of that length's sub-table.
            Scheme.Depth = 4;

            ServiceTable = new FTable<TKey, TRecord>(RawFile, Scheme.Offset + Scheme.SystemSize);
        }

        /// <summary>
        /// Deletes the record with the specified key.
        /// </summary>
        public void Delete(TKey key)
        {
            var index = KeyMap.Direct(key);

            var table = Retrieve((uint)index.Length, false);

            if (table == null)
                return;

            var oldCount = table.Count;

            table.Delete(index);

            Count += table.Count - oldCount;

            // An emptied sub-table is dropped from the scheme and the cache, so scans and size
            // sums skip it.
            if (table.Count == 0)
            {
                Cache[table.Depth] = null;
                Scheme.Delete(table.Depth);
            }
        }

        /// <summary>
        /// Deletes the records within the specified range.
        /// </summary>
        public void Delete(TKey firstKey, TKey lastKey)
        {
            // Keys of different lengths live in different sub-tables. Length is compared first, so
            // any shorter key sorts before any longer one.
            var firstIndex = KeyMap.Direct(firstKey);
            var lastIndex = KeyMap.Direct(lastKey);

            // A range whose first key is longer than its last is empty under length-first
            // ordering.
            if (firstIndex.Length > lastIndex.Length)
                return;

            ulong count;
            
            FTable<TKey, TRecord> table;

            if (firstIndex.Length == lastIndex.Length)
            {
                table = Retrieve((uint)firstIndex.Length, false);

                if (table != null)
                {
                    count = table.Count;
                    table.Delete(firstIndex, lastIndex);
                    Count += table.Count - count;
                }
            }
            else
            {
                //minLimit

                table = Retrieve((uint)firstIndex.Length, false);

                if (table != null)
                {
                    count = table.Count;
                    table.Delete(firstIndex, table.MaxIndex);
                    Count += table.Count - count;
                }

                //maxLimit

                table = Retrieve((uint)lastIndex.Length, false);

                if (table != null)
                {
                    count = table.Count;
                    table.Delete(table.MinIndex, lastIndex);
                    Count += table.Count - count;
                }

                //the depths in between
                var firstDepth = (uint)firstIndex.Length + 1U;
                var lastDepth = (uint)lastIndex.Length - 1U;

                foreach (var x in Scheme.Forward(firstDepth, lastDepth))
                {
                    var depth = x.Key;
                    table = Retrieve(depth, false);
                    Count -= table.Count;
                    Cache[table.Depth] = null;
                }

                Scheme.Delete(firstDepth, lastDepth);
            }
        }

        /// <summary>
        /// Clears the version.
        /// </summary>
        public void Clear()
        {
            // Sub-tables are forgotten, not deleted. Only the scheme entries and counters are
            // reset.
            Cache = new FTable<TKey, TRecord>[Cache.Length];
            Scheme.Clear();
            SharedCache.Clear();
            Count = 0;
        }

        /// <summary>
        /// Closes this version.
        /// </summary>
        public void Close()
        {
            foreach (var table in Cache)
                if (table != null)
                    table.Close(); 
        }

        /// <summary>
        /// Merges the specified table.
        /// </summary>
        public void Merge(XTable<TKey, TRecord> table)
        {
            foreach (var x in table)
                this [x.Key] = x.Record;
        }

        /// <summary>
        /// Changes the record's key from <param name="key"> to <param name="newKey">.
        /// This is the same as deleting the record with the <param name="key"> and append it with <param name="newKey"> later.
        /// </summary>
        /// <param name="key">Key of the record to be changed.</param>
        /// <param name="newKey">New key for the record.</param>
        public void Change(TKey key, TKey newKey)
        {
            // The record is read before the delete, and the read throws when the key is missing,
            // so nothing is removed in that case.
            var record = this [key];
            Delete(key);
            this [newKey] = record;
        }

        /// <summary>
        /// Swaps the records with the specified keys.
        /// </summary>
        public void Swap(TKey key1, TKey key2)
        {
            // Both records are read before either write. Writing first would overwrite one of
            // them.
            var record1 = this [key1];
            var record2 = this [key2];
            this [key1] = record2;
            this [key2] = record1;
        }

        /// <summary>
        /// Performs a search for the record with specified key.\n
        /// If search succeeded the record found is returned via out parameter.\n
        /// </summary>
        /// <param name="key">Key.</param>
        /// <param name="record">Record found.</param>
        /// <returns>True on success.</returns>
        public bool TryGet(TKey key, out TRecord record)
        {
            record = default (TRecord);

            var index = KeyMap.Direct(key);

            var table = Retrieve((uint)index.Length, false);

            if (table == null)
                return false;

            return table.TryGet(index, out record);
        }

        public TRecord TryGetDefault(TKey key, TRecord defaultRecord)
        {
            TRecord record;

            if (TryGet(key, out record))
                return record;

            return defaultRecord;
        }

        /// <summary>
        /// Performs a search for the record with specified key.\n
        /// If search succeeded the record found is returned.
        /// Otherwise the method will return the <value> default(TRecord) </value>
        /// </summary>
        /// <param name="key">Key.</param>
        /// <returns>Record found.</returns>
        public TRecord Find(TKey key)
        {
            TRecord record;
            TryGet(key, out record);
            return record;
        }

        /// <summary>
        /// Determines wheter the tabel contains a record with specified key.
        /// </summary>
        /// <param name="key">Key to check.</param>
        /// <returns>True on success.</returns>
        public bool Exists(TKey key)
        {
            TRecord record;
            return TryGet(key, out record);
        }

        /// <summary>
        /// This is inclusive: a row whose index equals the argument is returned.
        /// </summary>
        internal Row<TKey, TRecord> FindNext(byte[] index)
        {
            return Forward(index, MaxIndex).FirstOrDefault();
        }

        /// <summary>
        /// Retrive the first row after the specified key. 
        /// </summary>
        /// <param name="key">Key.</param>
        /// <returns>First row or null if no row found.</returns>
        public Row<TKey, TRecord> FindNext(TKey key)
        {
            var index = KeyMap.Direct(key);
           
            return FindNext(index);
        }

        internal Row<TKey, TRecord> FindPrev(byte[] index)
        {
            return Backward(index, MinIndex).FirstOrDefault();
        }

        /// <summary>
        /// Retrive the first row before the specified key. 
        /// </summary>
        /// <param name="key">Key.</param>
        /// <returns>First row before or null if no row found.</returns>
        public Row<TKey, TRecord> FindPrev(TKey key)
        {
            var index = KeyMap.Direct(key);

            return FindPrev(index);
        }

        public Row<TKey, TRecord> FindAfter(TKey key)
        {           
            var index = KeyMap.Direct(key);

            // Increment yields the next index of the same length. On overflow (all 0xFF), the next
            // candidate is the smallest index one byte longer, which is all zeros.
            var hasOverflow = index.Increment();

            if (hasOverflow)
            {
                // No sub-table is longer than MaxIndex, so nothing can follow an overflowed index
                // of that length.
                if (index.Length >= MaxIndex.Length)
                    return null;

                var longerIndex = new byte[index.Length + 1];

                return FindNext(longerIndex);
            }
           
            return FindNext(index);
        }

        public Row<TKey, TRecord> FindBefore(TKey key)
        {
            var index = KeyMap.Direct(key);

            // Decrement underflows only from all zeros. The previous candidate is then the largest
            // shorter index, which is all 0xFF, one byte shorter.
            var hasUnderflow = index.Decrement();

            if (hasUnderflow)
            {
                // No index shorter than MinIndex's length is scanned.
                if (index.Length <= MinIndex.Length)
                    return null;

                var shorterIndex = new byte[index.Length - 1];

                for (int i = 0; i < shorterIndex.Length; i++)
                    shorterIndex[i] = 0xff;
                
                return FindPrev(shorterIndex);
            }
            
            return FindPrev(index);
        }

        /// <summary>
        /// Enumerates in acsending order all of the rows within the specified range.
        /// </summary>
        public IEnumerable<Row<TKey, TRecord>> Forward(byte[] firstIndex, byte[] lastIndex)
        {
            // Only the end depths are bounded by the given indexes. The depths in between are
            // scanned from their own MinIndex to MaxIndex.
            foreach (var x in Scheme.Forward((uint)firstIndex.Length, (uint)lastIndex.Length))
            {
                var depth = x.Key;
                var table = Retrieve(depth, false);

                byte[] index1 = depth == (uint)firstIndex.Length ? firstIndex : table.MinIndex;
                byte[] index2 = depth == (uint)lastIndex.Length ? lastIndex : table.MaxIndex;

                foreach (var row in table.Forward(index1, index2))
                {
                    yield return row;
                }
            }
        }        

        /// <summary>
        /// Enumerates in acsending order all of the rows with key greater(orEqual) than the supplied.
        /// </summary>
        /// <param name="firstIndex">Key index.</param>
        /// <returns>Enumerable.</returns>
        public IEnumerable<Row<TKey, TRecord>> Forward(byte[] firstIndex)
        {
            return Forward(firstIndex, MaxIndex);
        }

        /// <summary>
        /// Enumerate in descending order all rows with key less(orEqual) than the supplied.
        /// </summary>
        /// <param name="lastIndex">Key index.</param>
        /// <returns>Enumerable.</returns>
        public IEnumerable<Row<TKey, TRecord>> Backward(byte[] lastIndex)
        {
            return Backward(lastIndex, MinIndex);
        }

        /// <summary>
        /// Enumerates in descending order all rows within the supplied range.
        /// </summary>
        /// <returns>Enumerable.</returns>
        public IEnumerable<Row<TKey, TRecord>> Backward(byte[] lastIndex, byte[] firstIndex)
        {
            // The scheme is walked from the last key's length down to the first key's length, and
            // each sub-table is walked backward.
            foreach (var x in Scheme.Backward((uint)lastIndex.Length, (uint)firstIndex.Length))
            {
                var depth = x.Key;
                var table = Retrieve(depth, false);

                byte[] index1 = depth == (uint)firstIndex.Length ? firstIndex : table.MinIndex;
                byte[] index2 = depth == (uint)lastIndex.Length ? lastIndex : table.MaxIndex;

                foreach (var row in table.Backward(index2, index1))
                {
                    yield return row;
                }
            }
        }

        /// <summary>
        /// Enumerates in acsending order all of the rows within the specified range.
        /// </summary>
        public IEnumerable<Row<TKey, TRecord>> Forward(TKey firstKey, TKey lastKey)
        {
            var firstIndex = KeyMap.Direct(firstKey);
            var lastIndex = KeyMap.Direct(lastKey);
            return Forward(firstIndex, lastIndex);
        }

        /// <summary>
        /// Enumerates in descending order all rows within the supplied range.
        /// </summary>
        /// <returns>Enumerable.</returns>
        public IEnumerable<Row<TKey, TRecord>> Backward(TKey lastKey, TKey firstKey)
        {
            var firstIndex = KeyMap.Direct(firstKey);
            var lastIndex = KeyMap.Direct(lastKey);
            return Backward(lastIndex, firstIndex);
        }

        /// <summary>
        /// Enumerates in acsending order all rows with index greater(orEqual) than the supplied.
        /// </summary>
        /// <param name="firstKey">Key.</param>
        /// <returns>Enumerable.</returns>
        public IEnumerable<Row<TKey, TRecord>> Forward(TKey firstKey)
        {
            var firstIndex = KeyMap.Direct(firstKey);
            return Forward(firstIndex, MaxIndex);
        }

        /// <summary>
        /// Enumerate in descending order all rows with key less(orEqual) than the supplied.
        /// </summary>
        /// <param name="lastKey">Key.</param>
        /// <returns>Enumerable.</returns>
        public IEnumerable<Row<TKey, TRecord>> Backward(TKey lastKey)
        {
            var lastIndex = KeyMap.Direct(lastKey);
            return Backward(lastIndex, MinIndex);
        }

        /// <summary>
        /// Enumerates in descending order all rows in the table.
        /// </summary>
        public IEnumerable<Row<TKey, TRecord>> Backward()
        {
            return Backward(MaxIndex, MinIndex);
        }

        /// <summary>
        /// Enumerates in ascending order all rows in the table.
        /// </summary>
        public IEnumerable<Row<TKey, TRecord>> Forward()
        {
            return Forward(MinIndex, MaxIndex);
        }

        /// <summary>
        /// Enumerates in acsending order all of the rows with the same index.
        /// </summary>
        public IEnumerable<Row<TKey, TRecord>> ForwardGroup(byte[] index)
        {
            if (index == null)
                throw new ArgumentNullException("index");

            // Only the sub-table whose depth matches the index length is expected to hold rows
            // equal to the index.
            foreach (var x in Scheme.Forward((uint)index.Length))
            {
                var depth = x.Key;
                var table = Retrieve(depth, false);

                foreach (var row in table.ForwardGroup(index))
                {
                    yield return row;
                }
            }
        }

        /// <summary>
        /// Enumerates in descending order all of the rows with the same index.
        /// </summary>
        public IEnumerable<Row<TKey, TRecord>> BackwardGroup(byte[] index)
        {
            if (index == null)
                throw new ArgumentNullException("index");

            foreach (var x in Scheme.Backward((uint)index.Length))
            {
                var depth = x.Key;
                var table = Retrieve(depth, false);

                foreach (var row in table.BackwardGroup(index))
                {
                    yield return row;
                }
            }
        }

        /// <summary>
        /// Enumerates in acsending order all of the rows with the same index.
        /// </summary>
        public IEnumerable<Row<TKey, TRecord>> ForwardGroup(TKey key)
        {
            var index = KeyMap.Direct(key);
            return ForwardGroup(index);
        }

        /// <summary>
        /// Enumerates in descending order all of the rows with the same index.
        /// </summary>
        public IEnumerable<Row<TKey, TRecord>> BackwardGroup(TKey key)
        {
            var index = KeyMap.Direct(key);
            return Backward(index, index);
        }

        /// <summary>
        /// Enumerates in acsending order all rows in the table.
        /// </summary>
        public IEnumerator<Row<TKey, TRecord>> GetEnumerator()
        {
            foreach (var x in Scheme.Forward())
            {
                var depth = x.Key;
                var table = Retrieve(depth, false);

                foreach (var row in table)
                {
                    yield return row;
                }
            }
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        /// <summary>
        /// The copy is written at the current end of the file. The sub-tables are snapshotted
        /// individually and recorded in the new scheme at their new offsets.
        /// </summary>
        public XTable<TKey, TRecord> Snapshot()
        {
            var newObject = new XTable<TKey, TRecord>(RawFile, RawFile.Length);

            newObject.MinIndex = MinIndex;
            newObject.MaxIndex = MaxIndex;
            newObject.Count = Count;

            newObject.RecordPersist = RecordPersist;
            newObject.KeyMap = KeyMap;

            newObject.CacheCapacity = CacheCapacity;
            newObject.BlockCapacity = BlockCapacity;

            foreach (var x in Scheme.Forward())
            {
                var table = Retrieve(x.Key, false);

                var newTable = table.Snapshot();

                // The snapshot's sub-tables share the new table's cache, not this one's.
                newTable.Cache = newObject.SharedCache;

                newObject.PutInCache(newTable.Depth, newTable);
                newObject.Scheme[newTable.Depth] = newTable.Offset;
            }

            return newObject;
        }

        FTable<TKey, TRecord> Retrieve(uint depth, bool createIfNotExists)
        {
            // Depths beyond the cache array are treated as not yet loaded.
            FTable<TKey, TRecord> table = depth < (uint)Cache.Length ? Cache[depth] : null;

            if (table != null)
                return table;

            ulong offset;

            if (Scheme.TryGet(depth, out offset))
                table = new FTable<TKey, TRecord>(RawFile, offset);
            else
            {
                if (!createIfNotExists)
                    return null;

                // A new sub-table is placed at the end of the file, and its offset is recorded in
                // the scheme before it is used.
                table = new FTable<TKey, TRecord>(RawFile, RawFile.Length);

                Scheme[depth] = table.Offset;

                table.CacheCapacity = CacheCapacity;
                table.BlockCapacity = BlockCapacity;
                table.KeyMap = KeyMap;
                
                table.Depth = depth;

                // MaxIndex is kept as long as the deepest sub-table, so the default bounds keep
                // covering every length.
                if (MaxIndex.Length < depth)
                {
                    MaxIndex = new byte[depth];
                    for (int i = 0; i < MaxIndex.Length; i++)
                        MaxIndex[i] = byte.MaxValue;
                }
            }

            // Record persist and the shared cache are reassigned on every load, since a table
            // opened from disk does not carry them.
            table.recordPersist = RecordPersist;
            table.Cache = SharedCache;

            PutInCache(depth, table);

            return table;
        }

        void PutInCache(uint depth, FTable<TKey, TRecord> table)
        {
            if (depth >= (uint)Cache.Length)
                Array.Resize(ref Cache, (int)depth + 1);

            Cache[depth] = table;
        }

        /// <summary>
        /// Saves the modified data to a file.
        /// </summary>
        public void Flush()
        {
            Scheme.Flush();
            ServiceTable.Flush();

            foreach (var table in Cache)
            {
                if (table == null)
                    continue;

                table.Flush();
            }
        }

        /// <summary>
        /// Gets the size of the system area.
        /// </summary>
        public ulong SystemSize
        {
            get
            {
                var size = HEADER_SIZE + Scheme.SystemSize + Scheme.DataSize;

                foreach (var x in Scheme.Forward())
                {
                    var table = Retrieve(x.Key, false);

                    size += table.SystemSize;
                }

                return size;
            }
        }

        /// <summary>
        /// Gets the size of the data area.
        /// </summary>
        public ulong DataSize
        {
            get
            {
                ulong size = 0;

                foreach (var x in Scheme.Forward())
                {
                    var table = Retrieve(x.Key, false);

                    size += table.DataSize;
                }

                return size;
            }
        }

        /// <summary>
        /// Gets the allocated bytes.
        /// </summary>
        public ulong Size
        {
            get
            {
                return SystemSize + DataSize;
            }
        }

        public object SyncRoot
        {
            get
            {
                return RawFile.SyncRoot;
            }
        }

        public IEnumerable<JournalItem> Journal()
        {
            // Journal entries from modified sub-tables, the scheme and the service table come
            // first. The top-level selector entry comes last.
            foreach (var table in Cache.Where(x => x != null && x.IsModified))
            {
                foreach (var x in table.Journal())
                    yield return x;
            }

            if (Scheme.IsModified)
            {
                foreach (var x in Scheme.Journal())
                    yield return x;
            }

            if (ServiceTable.IsModified)
            {
                foreach (var x in ServiceTable.Journal())
                    yield return x;
            }

            yield return new JournalItem(RawFile.Handle, Offset, new[] { ActiveHeader });
        }

        public void Commit()
        {
            // The journal sits at the same offset that the constructor and Rollback replay from.
            var changes = new FTable<ulong, byte>(RawFile, Offset + HEADER_SIZE);
            changes.KeyMap = new FixedUInt64KeyMap();

            // Before anything changes, each modified table's current selector byte is recorded at
            // its offset, so a crash can restore it.
            if (Scheme.IsModified)
                changes[Scheme.Offset] = Scheme.ActiveHeader;

            if (ServiceTable.IsModified)
                changes[ServiceTable.Offset] = ServiceTable.ActiveHeader;

            foreach (var x in Cache.Where(x => x != null && x.IsModified))
                changes[x.Offset] = x.ActiveHeader;

            // With nothing modified, the header and selector stay as they are.
            if (changes.Count == 0)
                return;

            // The XTable's own selector is journalled too, so replay restores the old live half.
            changes[Offset] = ActiveHeader;

            // The journal must be durable before any table commits. Otherwise a crash could leave
            // new table headers with no way back.
            changes.Commit();

            foreach (var x in Cache.Where(x => x != null && x.IsModified))
                x.Commit();

            Scheme.Commit();
            ServiceTable.Commit();

            // The spare half is written and flushed first. Only then is the one-byte selector
            // flipped, so a reader always sees a complete header.
            var newHeader = (byte)(ActiveHeader == 0 ? 1 : 0);

            SaveHeader(newHeader);
            RawFile.Flush();

            //Activate version
            new BinaryFile(RawFile) { Position = Offset }.Write(newHeader);

            // The journal is cleared only after the flip is flushed. From then on the new state no
            // longer needs undoing.
            RawFile.Flush();
            changes.Clear();
            changes.Commit();

            ActiveHeader = newHeader;
        }

        /// <summary>
        /// The journal is replayed to put every table's selector back, then the tables are reopened
        /// and the cache is emptied, dropping unsaved state.
        /// </summary>
        public void Rollback()
        {
            var binaryFile = new BinaryFile(RawFile);

            var table = new FTable<ulong, byte>(RawFile, Offset + HEADER_SIZE);
            table.KeyMap = new FixedUInt64KeyMap();

            foreach (var x in table)
            {
                binaryFile.Position = x.Key;
                binaryFile.Write(x.Record);
            }

            table.Clear();
            table.Commit();

            Scheme = new FTable<uint, ulong>(RawFile, table.Offset + table.SystemSize);
            ServiceTable = new FTable<TKey, TRecord>(RawFile, Scheme.Offset + Scheme.SystemSize);

            Cache = new FTable<TKey, TRecord>[Cache.Length];
            SharedCache.Clear();
            LoadHeader(ActiveHeader);
        }

        void SaveHeader(byte activeHeader)
        {
            var binaryFile = new BinaryFile(RawFile);

            // A half starts at Offset + 1 + h * 32: byte 1 for half 0 and byte 33 for half 1.
            binaryFile.Position = Offset + 1UL + activeHeader * HALF_HEADER_SIZE;

            // Half layout: a ushort version (2 bytes), a ulong count (8) and an int longest key
            // length (4). That is 14 of the 32 bytes.
            binaryFile.Write(Version);
            binaryFile.Write(Count);
            binaryFile.Write(MaxIndex.Length);
        }

        void LoadHeader(byte activeHeader)
        {
            var binaryFile = new BinaryFile(RawFile);

            binaryFile.Position = Offset + 1UL + activeHeader * HALF_HEADER_SIZE;

            Version = binaryFile.ReadUInt16();
            Count = binaryFile.ReadUInt64();
            // MaxIndex is rebuilt as 0xFF repeated to the stored length rather than being read
            // from the file.
            MaxIndex = new byte[binaryFile.ReadInt32()];

            for (int i = 0; i < MaxIndex.Length; i++)
                MaxIndex[i] = byte.MaxValue;
        }
    }
}
