/*
 * Turns keys into byte indexes and records into binary blocks. The key maps write numbers
 * big-endian, so comparing indexes byte by byte gives the numeric order, and KeyMaps.Default picks
 * a map by the exact key type. Values writes and reads one value tagged by its type code.
 * DefaultPersist uses Values either for a block of plain values or, for other records, for each
 * column of each record. Read consumes exactly what Write produced, in the same order, so the two
 * must change together.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using MelvoNor.Files;
using MelvoNor.General.Collections;

namespace MelvoNor.Persist
{
    /// <summary>
    /// Writes and reads one block of items.
    /// </summary>
    public interface IBinaryPersist<T>
    {
        void Write(BinaryWriter writer, T item);
        T Read(BinaryReader reader);
    }

    /// <summary>
    /// Maps a key to a row index whose unsigned byte order follows the key order, and back.
    /// Direct returns a new, non-empty array on every call.
    /// </summary>
    public interface IKeyMap<T>
    {
        byte[] Direct(T key);
        T Reverse(byte[] index);
    }

    static class BigEndian
    {
        /// <summary>
        /// Fills the array from its last byte backward, shifting right by 8 each step, so the most
        /// significant byte comes first and bits above size bytes are dropped. For example, 0x0102
        /// with size 4 gives 00 00 01 02.
        /// </summary>
        internal static byte[] Bytes(ulong value, int size)
        {
            var bytes = new byte[size];
            for (int i = size - 1; i >= 0; i--, value >>= 8)
                bytes[i] = (byte)value;
            return bytes;
        }

        /// <summary>
        /// Shifts each byte in from the left, so 00 00 01 02 gives 0x102 and an empty array gives
        /// 0. Only the last 8 bytes of a longer array survive.
        /// </summary>
        internal static ulong Value(byte[] bytes)
        {
            ulong value = 0;
            foreach (var b in bytes)
                value = (value << 8) | b;
            return value;
        }
    }

    public class FixedUInt64KeyMap : IKeyMap<ulong>
    {
        /// <summary>
        /// Every key becomes exactly 8 bytes, so all keys have the same index length and byte order
        /// matches numeric order.
        /// </summary>
        public byte[] Direct(ulong key) { return BigEndian.Bytes(key, 8); }
        public ulong Reverse(byte[] index) { return BigEndian.Value(index); }
    }

    sealed class UInt32KeyMap : IKeyMap<uint>
    {
        public byte[] Direct(uint key) { return BigEndian.Bytes(key, 4); }
        public uint Reverse(byte[] index) { return (uint)BigEndian.Value(index); }
    }

    /// <summary>
    /// The sign bit is flipped so negative keys sort before positive ones.
    /// </summary>
    sealed class Int64KeyMap : IKeyMap<long>
    {
        const ulong Sign = 1UL << 63;
        /// <summary>
        /// Flipping the top bit moves negatives below positives in unsigned order. For example, -1
        /// becomes 0x7FFFFFFFFFFFFFFF and 0 becomes 0x8000000000000000.
        /// </summary>
        public byte[] Direct(long key) { return BigEndian.Bytes((ulong)key ^ Sign, 8); }
        public long Reverse(byte[] index) { return (long)(BigEndian.Value(index) ^ Sign); }
    }

    sealed class StringKeyMap : IKeyMap<string>
    {
        public byte[] Direct(string key) { return Encoding.UTF8.GetBytes(key); }
        public string Reverse(byte[] index) { return Encoding.UTF8.GetString(index); }
    }

    static class KeyMaps
    {
        internal static IKeyMap<T> Default<T>()
        {
            var t = typeof(T);
            // The match is on the exact type, so enums, nullable types and any other type fall
            // through to null and throw below. The object cast gives the conditional expression a
            // single type.
            object map = t == typeof(ulong) ? new FixedUInt64KeyMap() : t == typeof(uint) ? new UInt32KeyMap()
                : t == typeof(long) ? new Int64KeyMap() : t == typeof(string) ? (object)new StringKeyMap() : null;
            if (map == null)
                throw new NotSupportedException("No default key map for " + t.FullName);
            return (IKeyMap<T>)map;
        }
    }

    /// <summary>
    /// Single values, tagged by a type code: the index in Types plus one. Enums use their
    /// underlying type; strings and blobs carry a null flag; a date is its ticks and kind; a blob
    /// is its offset and length.
    /// </summary>
    static class Values
    {
        /// <summary>
        /// A code is the position here plus one, so reordering or inserting types changes the codes
        /// in stored data. Code 0 means unsupported.
        /// </summary>
        static readonly Type[] Types = { typeof(bool), typeof(byte), typeof(int), typeof(uint), typeof(long), typeof(ulong), typeof(double), typeof(string), typeof(DateTime), typeof(BlobStream) };

        internal static byte Code(Type type)
        {
            // An enum takes its underlying type's code. For example, an enum backed by int gets 3,
            // while one backed by short gets 0 because short is not listed.
            if (type.IsEnum)
                type = Enum.GetUnderlyingType(type);
            // When the type is missing, IndexOf returns -1, so the code comes out as 0.
            return (byte)(Array.IndexOf(Types, type) + 1);
        }

        internal static void Write(BinaryWriter w, byte code, object value)
        {
            // Unboxing needs the exact type, so a boxed enum is first converted to its underlying
            // value before the casts below.
            if (value is Enum)
                value = Convert.ChangeType(value, Enum.GetUnderlyingType(value.GetType()));
            switch (code)
            {
                case 1: w.Write((bool)value); break;
                case 2: w.Write((byte)value); break;
                case 3: w.Write((int)value); break;
                case 4: w.Write((uint)value); break;
                case 5: w.Write((long)value); break;
                case 6: w.Write((ulong)value); break;
                case 7: w.Write((double)value); break;
                case 8:
                    // The flag comes first, so Read knows whether a length-prefixed string
                    // follows.
                    w.Write(value != null);
                    if (value != null) w.Write((string)value);
                    break;
                case 9:
                    var date = (DateTime)value;
                    w.Write(date.Ticks);
                    // The kind is stored with the ticks, so Local and Utc dates read back with the
                    // same kind.
                    w.Write((byte)date.Kind);
                    break;
                // Every code outside 1 to 9 is written as a blob. Read only accepts 10 here.
                default:
                    var blob = (BlobStream)value;
                    w.Write(blob != null);
                    if (blob != null)
                    {
                        w.Write(blob.Offset);
                        w.Write(blob.Length);
                    }
                    break;
            }
        }

        internal static object Read(BinaryReader r, byte code)
        {
            switch (code)
            {
                case 1: return r.ReadBoolean();
                case 2: return r.ReadByte();
                case 3: return r.ReadInt32();
                case 4: return r.ReadUInt32();
                case 5: return r.ReadInt64();
                case 6: return r.ReadUInt64();
                case 7: return r.ReadDouble();
                case 8: return r.ReadBoolean() ? r.ReadString() : null;
                case 9: return new DateTime(r.ReadInt64(), (DateTimeKind)r.ReadByte());
                // The offset is read before the length, the same order Write uses, and the result
                // is a detached stream.
                case 10: return r.ReadBoolean() ? BlobStream.Detached(r.ReadUInt64(), r.ReadInt64()) : null;
                // Code 0 and codes above 10 cannot be read.
                default: throw new InvalidDataException("Unknown value code " + code);
            }
        }
    }

    /// <summary>
    /// The default record persist, chosen by type. A supported single value is stored as is; any
    /// other record stores its public read/write properties by name (fields are not stored), with
    /// a column list (name, type code) at the head of each block. On reading, columns with no
    /// matching property are skipped and missing ones keep the constructor's values.
    /// </summary>
    sealed class DefaultPersist<T> : IBinaryPersist<IIndexer<T>>
    {
        static DefaultPersist<T> instance;

        internal static DefaultPersist<T> Instance
        {
            get { return instance ?? (instance = new DefaultPersist<T>()); }
        }

        /// <summary>
        /// A non-zero code means T is itself a single value. The constructor then returns early and
        /// leaves columns and codes null.
        /// </summary>
        readonly byte code = Values.Code(typeof(T));
        readonly PropertyInfo[] columns;
        readonly byte[] codes;

        DefaultPersist()
        {
            if (code != 0)
                return;
            // Picks public instance properties that have both a getter and a setter and take no
            // index parameters. When names repeat, only the first is kept.
            columns = typeof(T).GetProperties(BindingFlags.Public | BindingFlags.Instance)
                .Where(p => p.GetGetMethod() != null && p.GetSetMethod() != null && p.GetIndexParameters().Length == 0)
                .GroupBy(p => p.Name).Select(g => g.First()).ToArray();
            codes = columns.Select(p => Values.Code(p.PropertyType)).ToArray();
            // An unsupported property type throws here, on the first access to Instance.
            for (int i = 0; i < columns.Length; i++)
                if (codes[i] == 0)
                    throw new NotSupportedException(string.Format("Property {0}.{1} has the unsupported type {2}", typeof(T).Name, columns[i].Name, columns[i].PropertyType));
        }

        public void Write(BinaryWriter writer, IIndexer<T> items)
        {
            writer.Write(items.Count);
            if (code != 0)
            {
                for (int i = 0; i < items.Count; i++)
                    Values.Write(writer, code, items[i]);
                return;
            }
            // The column list is written once per block, so Read can match columns by name rather
            // than by position.
            writer.Write(columns.Length);
            for (int c = 0; c < columns.Length; c++)
            {
                writer.Write(columns[c].Name);
                writer.Write(codes[c]);
            }
            for (int i = 0; i < items.Count; i++)
            {
                // Each item has a presence flag. A null item writes no column values.
                writer.Write(items[i] != null);
                if (items[i] != null)
                    for (int c = 0; c < columns.Length; c++)
                        Values.Write(writer, codes[c], columns[c].GetValue(items[i], null));
            }
        }

        public IIndexer<T> Read(BinaryReader reader)
        {
            // Null items stay as default(T).
            var items = new T[reader.ReadInt32()];
            if (code != 0)
            {
                for (int i = 0; i < items.Length; i++)
                    items[i] = (T)Values.Read(reader, code);
                return new ListIndexer<T>(items);
            }
            var stored = new byte[reader.ReadInt32()];
            var targets = new PropertyInfo[stored.Length];
            for (int c = 0; c < stored.Length; c++)
            {
                var name = reader.ReadString();
                stored[c] = reader.ReadByte();
                // A stored column binds to a property only if both name and code match. For
                // example, stored "Age" with code 3 is skipped if Age is now a long (code 5).
                int k = Array.FindIndex(columns, p => p.Name == name);
                targets[c] = k >= 0 && codes[k] == stored[c] ? columns[k] : null;
            }
            for (int i = 0; i < items.Length; i++)
            {
                if (!reader.ReadBoolean())
                    continue;
                // Passing true allows a non-public parameterless constructor. Properties absent
                // from the stored columns keep the values the constructor gave them.
                object item = Activator.CreateInstance(typeof(T), true);
                for (int c = 0; c < stored.Length; c++)
                {
                    // The value is read even when there is no target, so the reader stays aligned
                    // with the next column.
                    var value = Values.Read(reader, stored[c]);
                    if (targets[c] != null)
                        targets[c].SetValue(item, targets[c].PropertyType.IsEnum ? Enum.ToObject(targets[c].PropertyType, value) : value, null);
                }
                items[i] = (T)item;
            }
            return new ListIndexer<T>(items);
        }
    }
}
