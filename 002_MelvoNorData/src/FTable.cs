using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using MelvoNor.Files;
using MelvoNor.General.Buffers;
using MelvoNor.General.Collections;
using MelvoNor.Persist;

namespace MelvoNor.Data
{
    /// <summary>
    /// A flat table of rows sorted by their byte index. The rows are read on first use and kept in
    /// memory; a commit writes them as one data block.
    /// Header at Offset, 257 bytes: one selector byte (0 or 1), then two 128-byte halves. A half
    /// holds five ulongs: depth, count, data offset, data length and data capacity. A commit
    /// writes its block only into the spare half's old block (if large enough) or at the end of
    /// the file, then the spare half, and then flips the selector; the live half's block is never
    /// overwritten, so writing the old selector byte back restores the previous state.
    /// Data block: int row count, each index as (ushort length, bytes), then the records through
    /// the record persist, in the same order.
    /// </summary>
    public class FTable<TKey, TRecord> : IEnumerable<Row<TKey, TRecord>>
    {
        const ulong HEADER_SIZE = 257UL;
        const ulong HALF_SIZE = 128UL;

        /// <summary>
        /// An entry of the cache list the XTable shares among its sub-tables; nothing is cached.
        /// </summary>
        public class Link
        {
        }

        public readonly RawFile RawFile;
        public readonly ulong Offset;
        public LinkedList<Link> Cache;

        internal IBinaryPersist<IIndexer<TRecord>> recordPersist;
        IKeyMap<TKey> keyMap;

        /// <summary>
        /// The live half: depth, count, data offset, data length, data capacity.
        /// </summary>
        ulong[] live, loaded;
        SortedList<byte[], TRecord> rows;

        /// <summary>
        /// This instance's own changes since its rows were read (true: deleted), so that a commit
        /// applies them on top of what another instance of the same table committed meanwhile.
        /// </summary>
        SortedList<byte[], KeyValuePair<bool, TRecord>> changes = new SortedList<byte[], KeyValuePair<bool, TRecord>>(ByteArrayComparer.Instance);
        bool cleared;

        public uint Depth { get; set; }
        /// <summary>
        /// Read from the file each time, as another instance of the same table may have committed.
        /// </summary>
        public byte ActiveHeader
        {
            get { return (byte)(RawFile.Read(Offset, 1)[0] == 1 ? 1 : 0); }
        }
        public bool IsModified { get; private set; }
        public uint CacheCapacity { get; set; }
        public uint BlockCapacity { get; set; }

        /// <summary>
        /// The header bytes are reserved at once; an all-zero header is an empty table.
        /// </summary>
        public FTable(RawFile rawFile, ulong offset)
        {
            RawFile = rawFile;
            Offset = offset;
            RawFile.EnsureLength(Offset + HEADER_SIZE);
            ReadHeader();
            Depth = (uint)live[0];
        }

        void ReadHeader()
        {
            live = ReadHalf(ActiveHeader);
        }

        ulong[] ReadHalf(byte half)
        {
            var bytes = RawFile.Read(Offset + 1UL + half * HALF_SIZE, 40);
            return Enumerable.Range(0, 5).Select(i => BitConverter.ToUInt64(bytes, i * 8)).ToArray();
        }

        public IBinaryPersist<IIndexer<TRecord>> RecordPersist
        {
            get { return recordPersist ?? (recordPersist = DefaultPersist<TRecord>.Instance); }
            set { recordPersist = value; }
        }

        public IKeyMap<TKey> KeyMap
        {
            get { return keyMap ?? (keyMap = KeyMaps.Default<TKey>()); }
            set { keyMap = value; }
        }

        public ulong Count
        {
            get { return rows != null ? (ulong)rows.Count : live[1]; }
        }

        public byte[] MinIndex
        {
            get { return new byte[Depth]; }
        }

        public byte[] MaxIndex
        {
            get { return Enumerable.Repeat(byte.MaxValue, (int)Depth).ToArray(); }
        }

        public ulong SystemSize { get { return HEADER_SIZE; } }
        public ulong DataSize { get { return live[3]; } }

        /// <summary>
        /// Reads the committed rows; the header is read again, as another instance may have
        /// committed since this one was opened.
        /// </summary>
        SortedList<byte[], TRecord> Rows
        {
            get
            {
                if (rows != null)
                    return rows;
                ReadHeader();
                loaded = live;
                var list = new SortedList<byte[], TRecord>(ByteArrayComparer.Instance);
                if (live[3] != 0)
                {
                    var reader = new BinaryReader(new MemoryStream(RawFile.Read(live[2], (int)live[3])));
                    var indexes = new byte[reader.ReadInt32()][];
                    for (int i = 0; i < indexes.Length; i++)
                        indexes[i] = reader.ReadBytes(reader.ReadUInt16());
                    var records = RecordPersist.Read(reader);
                    for (int i = 0; i < indexes.Length; i++)
                        list.Add(indexes[i], records[i]);
                }
                return rows = list;
            }
        }

        public TRecord this[byte[] index]
        {
            get
            {
                TRecord record;
                if (!TryGet(index, out record))
                    throw new KeyNotFoundException(BitConverter.ToString(index));
                return record;
            }
            set
            {
                Rows[index] = value;
                changes[index] = new KeyValuePair<bool, TRecord>(false, value);
                IsModified = true;
            }
        }

        public TRecord this[TKey key]
        {
            get { return this[KeyMap.Direct(key)]; }
            set { this[KeyMap.Direct(key)] = value; }
        }

        public bool TryGet(byte[] index, out TRecord record)
        {
            return Rows.TryGetValue(index, out record);
        }

        public bool TryGet(TKey key, out TRecord record)
        {
            return TryGet(KeyMap.Direct(key), out record);
        }

        public void Delete(byte[] index)
        {
            if (Rows.Remove(index))
            {
                changes[index] = new KeyValuePair<bool, TRecord>(true, default(TRecord));
                IsModified = true;
            }
        }

        public void Delete(TKey key)
        {
            Delete(KeyMap.Direct(key));
        }

        public void Delete(byte[] firstIndex, byte[] lastIndex)
        {
            for (int i = Bound(lastIndex, true) - 1, first = Bound(firstIndex, false); i >= first; i--)
            {
                changes[rows.Keys[i]] = new KeyValuePair<bool, TRecord>(true, default(TRecord));
                rows.RemoveAt(i);
                IsModified = true;
            }
        }

        public void Delete(TKey firstKey, TKey lastKey)
        {
            Delete(KeyMap.Direct(firstKey), KeyMap.Direct(lastKey));
        }

        /// <summary>
        /// The position of the first index above (after = true) or at least (after = false) the
        /// given one.
        /// </summary>
        int Bound(byte[] index, bool after)
        {
            var keys = Rows.Keys;
            int lo = 0, hi = keys.Count;
            while (lo < hi)
            {
                int mid = (lo + hi) / 2;
                int c = ByteArrayComparer.Instance.Compare(keys[mid], index);
                if (c < 0 || (after && c == 0))
                    lo = mid + 1;
                else
                    hi = mid;
            }
            return lo;
        }

        /// <summary>
        /// The rows at positions [from, to) are copied first, so callers may change the table while
        /// enumerating.
        /// </summary>
        IEnumerable<Row<TKey, TRecord>> Range(int from, int to, bool backward)
        {
            var list = new List<Row<TKey, TRecord>>();
            for (int i = from; i < to; i++)
                list.Add(new Row<TKey, TRecord>(KeyMap.Reverse(rows.Keys[i]), rows.Values[i]));
            if (backward)
                list.Reverse();
            return list;
        }

        public IEnumerable<Row<TKey, TRecord>> Forward()
        {
            return Range(0, Rows.Count, false);
        }

        public IEnumerable<Row<TKey, TRecord>> Forward(byte[] firstIndex, byte[] lastIndex)
        {
            return Range(Bound(firstIndex, false), Bound(lastIndex, true), false);
        }

        public IEnumerable<Row<TKey, TRecord>> Backward(byte[] lastIndex, byte[] firstIndex)
        {
            return Range(Bound(firstIndex, false), Bound(lastIndex, true), true);
        }

        public IEnumerable<Row<TKey, TRecord>> Forward(TKey firstKey)
        {
            return Range(Bound(KeyMap.Direct(firstKey), false), rows.Count, false);
        }

        public IEnumerable<Row<TKey, TRecord>> Backward(TKey lastKey)
        {
            return Range(0, Bound(KeyMap.Direct(lastKey), true), true);
        }

        public IEnumerable<Row<TKey, TRecord>> Forward(TKey firstKey, TKey lastKey)
        {
            return Forward(KeyMap.Direct(firstKey), KeyMap.Direct(lastKey));
        }

        public IEnumerable<Row<TKey, TRecord>> Backward(TKey lastKey, TKey firstKey)
        {
            return Backward(KeyMap.Direct(lastKey), KeyMap.Direct(firstKey));
        }

        public IEnumerable<Row<TKey, TRecord>> ForwardGroup(byte[] index)
        {
            return Forward(index, index);
        }

        public IEnumerable<Row<TKey, TRecord>> BackwardGroup(byte[] index)
        {
            return Backward(index, index);
        }

        public IEnumerator<Row<TKey, TRecord>> GetEnumerator()
        {
            return Forward().GetEnumerator();
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        public void Clear()
        {
            if (Count > 0)
                IsModified = true;
            rows = new SortedList<byte[], TRecord>(ByteArrayComparer.Instance);
            changes.Clear();
            cleared = true;
        }

        public void Commit()
        {
            if (!IsModified)
                return;

            // Another instance committed since the rows were read: read them again and apply this
            // instance's own changes on top.
            live = ReadHalf(ActiveHeader);
            if (loaded != null && !live.SequenceEqual(loaded))
            {
                rows = null;
                if (cleared)
                    Rows.Clear();
                foreach (var change in changes)
                {
                    if (change.Value.Key)
                        Rows.Remove(change.Key);
                    else
                        Rows[change.Key] = change.Value.Value;
                }
            }

            var stream = new MemoryStream();
            var writer = new BinaryWriter(stream);
            writer.Write(rows.Count);
            foreach (var index in rows.Keys)
            {
                writer.Write((ushort)index.Length);
                writer.Write(index);
            }
            RecordPersist.Write(writer, new ListIndexer<TRecord>(rows.Values));
            writer.Flush();

            var spare = (byte)(1 - ActiveHeader);
            var half = ReadHalf(spare);
            ulong length = (ulong)stream.Length, position = half[2], capacity = half[4];

            if (position == 0 || position == live[2] || capacity < length)
            {
                position = RawFile.Length;
                for (capacity = 256; capacity < length; capacity *= 2) { }
                RawFile.EnsureLength(position + capacity);
            }

            RawFile.Write(position, stream.GetBuffer(), 0, (int)length);

            half = new ulong[] { Depth, (ulong)rows.Count, position, length, capacity };
            var bytes = half.SelectMany(BitConverter.GetBytes).ToArray();
            RawFile.Write(Offset + 1UL + spare * HALF_SIZE, bytes, 0, bytes.Length);
            RawFile.Flush();

            RawFile.Write(Offset, new[] { spare }, 0, 1);
            RawFile.Flush();

            live = loaded = half;
            changes.Clear();
            cleared = false;
            IsModified = false;
        }

        /// <summary>
        /// Drops the rows in memory without writing; the shared file stays open.
        /// </summary>
        public void Close()
        {
            rows = null;
            changes.Clear();
            cleared = false;
            IsModified = false;
            ReadHeader();
        }

        public void Flush()
        {
            RawFile.Flush();
        }

        /// <summary>
        /// A modified copy at the end of the file, written by the next commit.
        /// </summary>
        public FTable<TKey, TRecord> Snapshot()
        {
            return new FTable<TKey, TRecord>(RawFile, RawFile.Length)
            {
                Depth = Depth,
                keyMap = keyMap,
                recordPersist = recordPersist,
                CacheCapacity = CacheCapacity,
                BlockCapacity = BlockCapacity,
                rows = new SortedList<byte[], TRecord>(Rows, ByteArrayComparer.Instance),
                IsModified = true
            };
        }

        public IEnumerable<JournalItem> Journal()
        {
            yield return new JournalItem(RawFile.Handle, Offset, new[] { ActiveHeader });
        }
    }
}
