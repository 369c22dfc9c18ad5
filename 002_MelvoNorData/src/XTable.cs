/*
 * Exposes a table object whose key and record types are known only at run time, through
 * object-typed members that forward to it by reflection. On first use, each member builds a method
 * reflector, delegate or property helper for the wrapped type. It caches that in its own field and
 * reuses it on later calls. Members that return rows read each raw row's Key and Record through
 * two helpers built in the constructor and copy them into a Row<object, object>. KeyType and
 * RecordType come from the wrapped type's first two generic arguments, which drive every overload
 * lookup. Journal, Commit and Rollback skip reflection and cast the wrapped object to ITransaction
 * directly.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using MelvoNor.Files;
using MelvoNor.General.Reflection;
using System.Reflection;

namespace MelvoNor.Data
{
    /// <summary>
    /// Wrapper whose whole state is the wrapped instance, its type, two values copied from it at
    /// construction, and the lazily filled lookup caches below.
    /// </summary>
    public class XTable : ITransaction, IEnumerable<Row<object, object>>
    {
        #region "Fields"

        /// <summary>
        /// Built on the first TryGet call and bound to xTable. Its runtime type is TryGetDelegate
        /// closed over KeyType and RecordType.
        /// </summary>
        Delegate tryGetDelegate;
        /// <summary>
        /// Has the shape of a TryGet with an out parameter, so that DynamicInvoke can write the
        /// found record back into its argument array.
        /// </summary>
        delegate bool TryGetDelegate<TKey, TRecord>(TKey key, out TRecord record);

        /// <summary>
        /// Each reflector stays null until its method is first called, then holds the lookup for
        /// one name and parameter-type list.
        /// </summary>
        MethodReflector tryGetDefaultMethodReflector;
        MethodReflector clearMethodReflector;
        MethodReflector closeMethodReflector;
        MethodReflector existsMethodReflector;
        MethodReflector findMethodReflector;
        MethodReflector findNextMethodReflector;
        MethodReflector findPrevMethodReflector;
        MethodReflector findAfterMethodReflector;
        MethodReflector findBeforeMethodReflector;
        MethodReflector deleteMethodReflector;
        /// <summary>
        /// Kept apart from deleteMethodReflector because the two Delete overloads have different
        /// parameter lists and need separate cached lookups.
        /// </summary>
        MethodReflector deleteMethodReflectorFromKeyToKey;
        MethodReflector mergeMethodReflector;
        MethodReflector changeMethodReflector;
        MethodReflector swapMethodReflector;
        MethodReflector flushMethodReflector;

        /// <summary>
        /// One field per overload, so calling one Forward overload never replaces the lookup cached
        /// for another.
        /// </summary>
        MethodReflector forwardMethodReflector;
        MethodReflector forwardMethodReflectorFromKey;
        MethodReflector forwardMethodReflectorFromIndexToIndex;
        MethodReflector forwardMethodReflectorFromKeyToKey;

        MethodReflector forwardGroupMethodReflectorIndex;
        MethodReflector forwardGroupMethodReflectorKey;

        MethodReflector backwardMethodReflector;
        MethodReflector backwardMethodReflectorToKey;
        MethodReflector backwardMethodReflectorToIndexFromIndex;
        MethodReflector backwardMethodReflectorToKeyFromKey;

        MethodReflector backwardGroupMethodReflectorIndex;
        MethodReflector backwardGroupMethodReflectorKey;

        
        /// <summary>
        /// Created on first use of either indexer accessor, with an empty name passed as the
        /// property name.
        /// </summary>
        NestedDefaultPropertyReflector indexerReflector;


        /// <summary>
        /// Built against Row&lt;KeyType, RecordType&gt; rather than the wrapped type, because they
        /// read raw rows yielded or returned by the table.
        /// </summary>
        PropertyHelper rowKeyPropertyHelper;
        PropertyHelper rowRecordPropertyHelper;

        /// <summary>
        /// Property helpers are filled lazily by name, like the method reflectors; a getter and
        /// setter of one property share a single helper.
        /// </summary>
        PropertyHelper countPropertyHelper;
        PropertyHelper versionPropertyHelper;
        PropertyHelper recordPersistPropertyHelper;
        PropertyHelper keyMapPropertyHelper;
        PropertyHelper cacheCapacityPropertyHelper;
        PropertyHelper blockCapacityPropertyHelper;
        PropertyHelper firstRowPropertyHelper;
        PropertyHelper lastRowPropertyHelper;
        PropertyHelper systemSizePropertyHelper;
        PropertyHelper dataSizePropertyHelper;
        PropertyHelper sizePropertyHelper;
        PropertyHelper syncRootPropertyHelper;

        /// <summary>
        /// Target of every forwarded call and property access.
        /// </summary>
        public readonly object xTable;
        /// <summary>
        /// Read once. KeyType, RecordType and RowType are all derived from its generic arguments.
        /// </summary>
        public readonly Type xTableType;
        /// <summary>
        /// Copied from the wrapped object's public field at construction. A later reassignment of
        /// that field is not seen here.
        /// </summary>
        public readonly RawFile RawFile;
        /// <summary>
        /// Read from the boxed field value by an unboxing cast, which throws InvalidCastException
        /// unless the field is exactly ulong.
        /// </summary>
        public readonly ulong Offset;

        #endregion

        /// <summary>
        /// Type.GetField returns null for a missing field, so a wrapped type without public RawFile
        /// and Offset fields fails here with a NullReferenceException.
        /// </summary>
        public XTable(object xTable)
        {
            if (xTable == null) throw new ArgumentNullException("xTable");

            this.xTable = xTable;

            xTableType = xTable.GetType();

            RawFile = (RawFile)xTableType.GetField("RawFile").GetValue(xTable);
            Offset = (ulong)xTableType.GetField("Offset").GetValue(xTable);

            // RowType reads generic arguments 0 and 1, so a wrapped type with fewer than two
            // generic arguments throws IndexOutOfRangeException at this point.
            rowKeyPropertyHelper = new PropertyHelper(RowType, "Key");
            rowRecordPropertyHelper = new PropertyHelper(RowType, "Record");
        }

        #region "Indexer"

        /// <summary>
        /// Forwards to the wrapped type's default property, with the key as its single index
        /// argument.
        /// </summary>
        public object this[object key]
        {
            get
            {
                if (indexerReflector == null) indexerReflector = new NestedDefaultPropertyReflector(xTableType, string.Empty);

                return indexerReflector.GetValue(xTable, key);
            }

            set
            {
                if (indexerReflector == null) indexerReflector = new NestedDefaultPropertyReflector(xTableType, string.Empty);

                indexerReflector.SetValue(xTable, key, value);
            }
        }

        #endregion

        /// <summary>
        /// Resolves Delete with a single KeyType parameter.
        /// </summary>
        public void Delete(object key)
        {
            if (deleteMethodReflector == null) deleteMethodReflector = new MethodReflector(xTableType, "Delete", KeyType);

            deleteMethodReflector.Call(xTable, key);
        }

        /// <summary>
        /// Resolves the Delete overload that takes two KeyType parameters and passes the bounds in
        /// the given order.
        /// </summary>
        public void Delete(object firstKey, object lastKey)
        {
            if (deleteMethodReflectorFromKeyToKey == null) deleteMethodReflectorFromKeyToKey = new MethodReflector(xTableType, "Delete", KeyType, KeyType);

            deleteMethodReflectorFromKeyToKey.Call(xTable, firstKey, lastKey);
        }

        public void Clear()
        {
            if (clearMethodReflector == null) clearMethodReflector = new MethodReflector(xTableType, "Clear", new Type[0]);

            clearMethodReflector.Call(xTable);
        }

        public void Close()
        {
            if (closeMethodReflector == null) closeMethodReflector = new MethodReflector(xTableType, "Close", new Type[0]);

            closeMethodReflector.Call(xTable);
        }

        /// <summary>
        /// The lookup uses the wrapped table's own runtime type as the parameter type, so the
        /// argument is matched against that type.
        /// </summary>
        public void Merge(object table)
        {
            if (mergeMethodReflector == null) mergeMethodReflector = new MethodReflector(xTableType, "Merge", xTable.GetType());

            mergeMethodReflector.Call(xTable, table);
        }

        /// <summary>
        /// Both keys are matched against a Change overload taking two KeyType parameters.
        /// </summary>
        public void Change(object key, object newKey)
        {
            if (changeMethodReflector == null) changeMethodReflector = new MethodReflector(xTableType, "Change", KeyType, KeyType);

            changeMethodReflector.Call(xTable, key, newKey);
        }

        /// <summary>
        /// Uses the same two-KeyType parameter list as Change.
        /// </summary>
        public void Swap(object key1, object key2)
        {
            if (swapMethodReflector == null) swapMethodReflector = new MethodReflector(xTableType, "Swap", KeyType, KeyType);

            swapMethodReflector.Call(xTable, key1, key2);
        }

        /// <summary>
        /// Uses a delegate because the out parameter has to come back through the argument array.
        /// Example: for a stored key, DynamicInvoke returns true and args[1] holds its record.
        /// </summary>
        public bool TryGet(object key, out object record)
        {
            if (tryGetDelegate == null)
            {
                // Looks up by name only, so a wrapped type with more than one public TryGet
                // overload raises AmbiguousMatchException.
                MethodInfo methodInfo = xTableType.GetMethod("TryGet", BindingFlags.Instance | BindingFlags.Public);

                Type delegateType = typeof(TryGetDelegate<,>).MakeGenericType(new Type[] { KeyType, RecordType });

                // With throwOnBindFailure set to true, a TryGet whose signature does not match
                // (KeyType, out RecordType) returning bool throws here instead of yielding null.
                tryGetDelegate = Delegate.CreateDelegate(delegateType, xTable, methodInfo, true);
            }

            // Slot 1 is the out parameter; it starts as null and is overwritten by the call.
            object[] args = new object[] { key, null };

            bool res = (bool)tryGetDelegate.DynamicInvoke(args);

            // DynamicInvoke copies out-parameter values back into the array it was given, so the
            // record is read only after the call.
            record = args[1];

            return res;
        }

        /// <summary>
        /// Lookup requires a (KeyType, RecordType) overload, so defaultRecord must be compatible
        /// with RecordType.
        /// </summary>
        public object TryGetDefault(object key, object defaultRecord)
        {
            if (tryGetDefaultMethodReflector == null) tryGetDefaultMethodReflector = new MethodReflector(xTableType, "TryGetDefault", KeyType, RecordType);

            return tryGetDefaultMethodReflector.CallFunc(xTable, key, defaultRecord);
        }

        /// <summary>
        /// Returns whatever the wrapped Find returns, boxed as object.
        /// </summary>
        public object Find(object key)
        {
            if (findMethodReflector == null) findMethodReflector = new MethodReflector(xTableType, "Find", KeyType);

            return findMethodReflector.CallFunc(xTable, key);
        }

        /// <summary>
        /// Unboxes the call result to bool, so the wrapped Exists must return bool.
        /// </summary>
        public bool Exists(object key)
        {
            if (existsMethodReflector == null) existsMethodReflector = new MethodReflector(xTableType, "Exists", KeyType);

            return (bool)existsMethodReflector.CallFunc(xTable, key);
        }

        /// <summary>
        /// Same single-KeyType lookup pattern as Find, against FindNext.
        /// </summary>
        public object FindNext(object key)
        {
            if (findNextMethodReflector == null) findNextMethodReflector = new MethodReflector(xTableType, "FindNext", KeyType);

            return findNextMethodReflector.CallFunc(xTable, key);
        }

        /// <summary>
        /// Same single-KeyType lookup pattern as Find, against FindPrev.
        /// </summary>
        public object FindPrev(object key)
        {
            if (findPrevMethodReflector == null) findPrevMethodReflector = new MethodReflector(xTableType, "FindPrev", KeyType);

            return findPrevMethodReflector.CallFunc(xTable, key);
        }

        /// <summary>
        /// Same single-KeyType lookup pattern as Find, against FindAfter.
        /// </summary>
        public object FindAfter(object key)
        {
            if (findAfterMethodReflector == null) findAfterMethodReflector = new MethodReflector(xTableType, "FindAfter", KeyType);

            return findAfterMethodReflector.CallFunc(xTable, key);
        }

        /// <summary>
        /// Same single-KeyType lookup pattern as Find, against FindBefore.
        /// </summary>
        public object FindBefore(object key)
        {
            if (findBeforeMethodReflector == null) findBeforeMethodReflector = new MethodReflector(xTableType, "FindBefore", KeyType);

            return findBeforeMethodReflector.CallFunc(xTable, key);
        }

        /// <summary>
        /// An iterator, so the lookup and the wrapped call run only at the first MoveNext, not when
        /// Forward is called. Each raw row is converted as it is reached.
        /// </summary>
        public IEnumerable<Row<object, object>> Forward(byte[] firstIndex, byte[] lastIndex)
        {
            if (forwardMethodReflectorFromIndexToIndex == null) forwardMethodReflectorFromIndexToIndex = new MethodReflector(xTableType, "Forward", typeof(byte[]), typeof(byte[]));

            var enumerable = (IEnumerable)forwardMethodReflectorFromIndexToIndex.CallFunc(xTable, firstIndex, lastIndex);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Bounds go through in the caller's order, last index first, matching the wrapped
        /// Backward's (byte[], byte[]) overload.
        /// </summary>
        public IEnumerable<Row<object, object>> Backward(byte[] lastIndex, byte[] firstIndex)
        {
            if (backwardMethodReflectorToIndexFromIndex == null) backwardMethodReflectorToIndexFromIndex = new MethodReflector(xTableType, "Backward", typeof(byte[]), typeof(byte[]));

            var enumerable = (IEnumerable)backwardMethodReflectorToIndexFromIndex.CallFunc(xTable, lastIndex, firstIndex);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Key-range counterpart of the byte-array Forward. Both keys must be compatible with
        /// KeyType.
        /// </summary>
        public IEnumerable<Row<object, object>> Forward(object firstKey, object lastKey)
        {
            if (forwardMethodReflectorFromKeyToKey == null) forwardMethodReflectorFromKeyToKey = new MethodReflector(xTableType, "Forward", KeyType, KeyType);

            var enumerable = (IEnumerable)forwardMethodReflectorFromKeyToKey.CallFunc(xTable, firstKey, lastKey);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Keys are passed last first, as the parameter order states.
        /// </summary>
        public IEnumerable<Row<object, object>> Backward(object lastKey, object firstKey)
        {
            if (backwardMethodReflectorToKeyFromKey == null) backwardMethodReflectorToKeyFromKey = new MethodReflector(xTableType, "Backward", KeyType, KeyType);

            var enumerable = (IEnumerable)backwardMethodReflectorToKeyFromKey.CallFunc(xTable, lastKey, firstKey);


            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Single-key Forward overload, with a cached lookup of its own.
        /// </summary>
        public IEnumerable<Row<object, object>> Forward(object firstKey)
        {
            if (forwardMethodReflectorFromKey == null) forwardMethodReflectorFromKey = new MethodReflector(xTableType, "Forward", KeyType);

            var enumerable = (IEnumerable)forwardMethodReflectorFromKey.CallFunc(xTable, firstKey);


            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Single-key Backward overload, mirroring Forward(object).
        /// </summary>
        public IEnumerable<Row<object, object>> Backward(object lastKey)
        {
            if (backwardMethodReflectorToKey == null) backwardMethodReflectorToKey = new MethodReflector(xTableType, "Backward", KeyType);

            var enumerable = (IEnumerable)backwardMethodReflectorToKey.CallFunc(xTable, lastKey);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Parameterless overload. It is resolved with an empty type array so that it does not
        /// match the keyed overloads.
        /// </summary>
        public IEnumerable<Row<object, object>> Forward()
        {
            if (forwardMethodReflector == null) forwardMethodReflector = new MethodReflector(xTableType, "Forward", new Type[0]);

            var enumerable = (IEnumerable)forwardMethodReflector.CallFunc(xTable);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Parameterless Backward, resolved the same way as Forward().
        /// </summary>
        public IEnumerable<Row<object, object>> Backward()
        {
            if (backwardMethodReflector == null) backwardMethodReflector = new MethodReflector(xTableType, "Backward", new Type[0]);

            var enumerable = (IEnumerable)backwardMethodReflector.CallFunc(xTable);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Group enumeration selected by a byte-array index. It is resolved separately from the
        /// key-based ForwardGroup.
        /// </summary>
        public IEnumerable<Row<object, object>> ForwardGroup(byte[] index)
        {
            if (forwardGroupMethodReflectorIndex == null) forwardGroupMethodReflectorIndex = new MethodReflector(xTableType, "ForwardGroup", typeof(byte[]));

            var enumerable = (IEnumerable)forwardGroupMethodReflectorIndex.CallFunc(xTable, index);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Reverse-order counterpart of ForwardGroup(byte[]).
        /// </summary>
        public IEnumerable<Row<object, object>> BackwardGroup(byte[] index)
        {
            if (backwardGroupMethodReflectorIndex == null) backwardGroupMethodReflectorIndex = new MethodReflector(xTableType, "BackwardGroup", typeof(byte[]));

            var enumerable = (IEnumerable)backwardGroupMethodReflectorIndex.CallFunc(xTable, index);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Group enumeration selected by a key of KeyType.
        /// </summary>
        public IEnumerable<Row<object, object>> ForwardGroup(object key)
        {
            if (forwardGroupMethodReflectorKey == null) forwardGroupMethodReflectorKey = new MethodReflector(xTableType, "ForwardGroup", KeyType);

            var enumerable = (IEnumerable)forwardGroupMethodReflectorKey.CallFunc(xTable, key);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Reverse-order counterpart of ForwardGroup(object).
        /// </summary>
        public IEnumerable<Row<object, object>> BackwardGroup(object key)
        {
            if (backwardGroupMethodReflectorKey == null) backwardGroupMethodReflectorKey = new MethodReflector(xTableType, "BackwardGroup", KeyType);

            var enumerable = (IEnumerable)backwardGroupMethodReflectorKey.CallFunc(xTable, key);

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Enumerates the wrapped object directly as a non-generic IEnumerable. If it is not one,
        /// InvalidCastException surfaces on the first MoveNext.
        /// </summary>
        public IEnumerator<Row<object, object>> GetEnumerator()
        {
            IEnumerable enumerable = (IEnumerable)xTable;

            foreach (object xRow in enumerable)
            {
                yield return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Explicit non-generic implementation that reuses the generic iterator above.
        /// </summary>
        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        /// <summary>
        /// Parameterless lookup, like Clear and Close.
        /// </summary>
        public void Flush()
        {
            if (flushMethodReflector == null) flushMethodReflector = new MethodReflector(xTableType, "Flush", new Type[0]);

            flushMethodReflector.Call(xTable);
        }

        /// <summary>
        /// The helper reads the property as a ushort, so the wrapped Version must be compatible
        /// with that.
        /// </summary>
        public ushort Version
        {
            get
            {
                if (versionPropertyHelper == null) versionPropertyHelper = new PropertyHelper(xTableType, "Version");

                return versionPropertyHelper.GetUInt16(xTable);
            }
        }

        /// <summary>
        /// Read as ulong through the helper.
        /// </summary>
        public ulong Count
        {
            get
            {
                if (countPropertyHelper == null) countPropertyHelper = new PropertyHelper(xTableType, "Count");

                return countPropertyHelper.GetUInt64(xTable);
            }
        }

        /// <summary>
        /// Both accessors create the same helper when it is missing, so either can be used first.
        /// </summary>
        public object RecordPersist
        {
            get
            {
                if (recordPersistPropertyHelper == null) recordPersistPropertyHelper = new PropertyHelper(xTableType, "RecordPersist");

                return recordPersistPropertyHelper.GetValue(xTable);
            }

            set
            {
                if (recordPersistPropertyHelper == null) recordPersistPropertyHelper = new PropertyHelper(xTableType, "RecordPersist");

                recordPersistPropertyHelper.SetValue(xTable, value);
            }
        }

        /// <summary>
        /// Same shared-helper pattern as RecordPersist.
        /// </summary>
        public object KeyMap
        {
            get
            {
                if (keyMapPropertyHelper == null) keyMapPropertyHelper = new PropertyHelper(xTableType, "KeyMap");

                return keyMapPropertyHelper.GetValue(xTable);
            }

            set
            {
                if (keyMapPropertyHelper == null) keyMapPropertyHelper = new PropertyHelper(xTableType, "KeyMap");

                keyMapPropertyHelper.SetValue(xTable, value);
            }
        }


        /// <summary>
        /// The setter passes the uint boxed, so the wrapped property must accept that type.
        /// </summary>
        public uint CacheCapacity
        {
            get
            {
                if (cacheCapacityPropertyHelper == null) cacheCapacityPropertyHelper = new PropertyHelper(xTableType, "CacheCapacity");

                return cacheCapacityPropertyHelper.GetUInt32(xTable);
            }

            set
            {
                if (cacheCapacityPropertyHelper == null) cacheCapacityPropertyHelper = new PropertyHelper(xTableType, "CacheCapacity");

                cacheCapacityPropertyHelper.SetValue(xTable, value);
            }
        }

        /// <summary>
        /// Same get/set pattern as CacheCapacity.
        /// </summary>
        public uint BlockCapacity
        {
            get
            {
                if (blockCapacityPropertyHelper == null) blockCapacityPropertyHelper = new PropertyHelper(xTableType, "BlockCapacity");

                return blockCapacityPropertyHelper.GetUInt32(xTable);
            }

            set
            {
                if (blockCapacityPropertyHelper == null) blockCapacityPropertyHelper = new PropertyHelper(xTableType, "BlockCapacity");

                blockCapacityPropertyHelper.SetValue(xTable, value);
            }
        }

        /// <summary>
        /// Reads the wrapped FirstRow, then converts it with the same Key and Record helpers used
        /// by enumeration.
        /// </summary>
        public Row<object, object> FirstRow
        {
            get
            {
                if (firstRowPropertyHelper == null) firstRowPropertyHelper = new PropertyHelper(xTableType, "FirstRow");

                object xRow = firstRowPropertyHelper.GetValue(xTable);

                return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Mirror of FirstRow for the wrapped LastRow.
        /// </summary>
        public Row<object, object> LastRow
        {
            get
            {
                if (lastRowPropertyHelper == null) lastRowPropertyHelper = new PropertyHelper(xTableType, "LastRow");

                object xRow = lastRowPropertyHelper.GetValue(xTable);

                return new Row<object, object>(rowKeyPropertyHelper.GetValue(xRow), rowRecordPropertyHelper.GetValue(xRow));
            }
        }

        /// <summary>
        /// Read-only and uncached: every access calls into the wrapped table again.
        /// </summary>
        public ulong SystemSize
        {
            get
            {
                if (systemSizePropertyHelper == null) systemSizePropertyHelper = new PropertyHelper(xTableType, "SystemSize");

                return systemSizePropertyHelper.GetUInt64(xTable);
            }
        }

        /// <summary>
        /// Same read-only pattern as SystemSize.
        /// </summary>
        public ulong DataSize
        {
            get
            {
                if (dataSizePropertyHelper == null) dataSizePropertyHelper = new PropertyHelper(xTableType, "DataSize");

                return dataSizePropertyHelper.GetUInt64(xTable);
            }
        }

        /// <summary>
        /// Same read-only pattern as SystemSize.
        /// </summary>
        public ulong Size
        {
            get
            {
                if (sizePropertyHelper == null) sizePropertyHelper = new PropertyHelper(xTableType, "Size");

                return sizePropertyHelper.GetUInt64(xTable);
            }
        }

        /// <summary>
        /// Returns the wrapped table's own sync object, so locking on it coordinates with code that
        /// locks on the table.
        /// </summary>
        public object SyncRoot
        {
            get
            {
                if (syncRootPropertyHelper == null) syncRootPropertyHelper = new PropertyHelper(xTableType, "SyncRoot");

                return syncRootPropertyHelper.GetValue(xTable);
            }
        }

        /// <summary>
        /// Direct interface cast. A wrapped object that does not implement ITransaction fails with
        /// InvalidCastException.
        /// </summary>
        public IEnumerable<JournalItem> Journal()
        {
            return ((ITransaction)xTable).Journal();
        }

        /// <summary>
        /// Forwards through the same ITransaction cast as Journal.
        /// </summary>
        public void Commit()
        {
            ((ITransaction)xTable).Commit();
        }

        /// <summary>
        /// Forwards through the same ITransaction cast as Journal.
        /// </summary>
        public void Rollback()
        {
            ((ITransaction)xTable).Rollback();
        }

        /// <summary>
        /// Recomputed on every access. Each lazy lookup above reads it again, but only once per
        /// cached field.
        /// </summary>
        public Type KeyType
        {
            get
            {
                return xTableType.GetGenericArguments()[0];
            }
        }

        /// <summary>
        /// Second generic argument of the wrapped type. It is used for TryGet, TryGetDefault and
        /// RowType.
        /// </summary>
        public Type RecordType
        {
            get
            {
                return xTableType.GetGenericArguments()[1];
            }
        }

        /// <summary>
        /// Builds the closed Row&lt;,&gt; type from KeyType and RecordType each time it is read.
        /// </summary>
        public Type RowType
        {
            get
            {
                return typeof(Row<,>).MakeGenericType(new Type[] { KeyType, RecordType });
            }
        }
    }
}
