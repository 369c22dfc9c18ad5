using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.ExceptionServices;

namespace MelvoNor.General.Reflection
{
    static class Invoker
    {
        /// <summary>
        /// Rethrows the target's own exception instead of the reflection wrapper.
        /// </summary>
        internal static object Invoke(Func<object> call)
        {
            try
            {
                return call();
            }
            catch (TargetInvocationException e)
            {
                ExceptionDispatchInfo.Capture(e.InnerException).Throw();
                throw;
            }
        }
    }

    /// <summary>
    /// Binds the public instance method with exactly the given parameter types.
    /// </summary>
    public class MethodReflector
    {
        readonly MethodInfo method;

        public MethodReflector(Type type, string name, params Type[] parameterTypes)
        {
            method = type.GetMethod(name, BindingFlags.Public | BindingFlags.Instance, null, parameterTypes, null);
            if (method == null)
                throw new MissingMethodException(type.FullName, name);
        }

        public void Call(object target, params object[] args)
        {
            CallFunc(target, args);
        }

        public object CallFunc(object target, params object[] args)
        {
            return Invoker.Invoke(() => method.Invoke(target, args));
        }
    }

    public class PropertyHelper
    {
        readonly PropertyInfo property;

        public PropertyHelper(Type type, string propertyName)
        {
            property = type.GetProperty(propertyName, BindingFlags.Public | BindingFlags.Instance);
            if (property == null)
                throw new MissingMemberException(type.FullName, propertyName);
        }

        public object GetValue(object target)
        {
            return Invoker.Invoke(() => property.GetValue(target, null));
        }

        public void SetValue(object target, object value)
        {
            Invoker.Invoke(() => { property.SetValue(target, value, null); return null; });
        }

        public ushort GetUInt16(object target) { return (ushort)GetValue(target); }
        public uint GetUInt32(object target) { return (uint)GetValue(target); }
        public ulong GetUInt64(object target) { return (ulong)GetValue(target); }
    }

    /// <summary>
    /// The default (one-parameter) indexer of the object reached through a dot-separated property
    /// path; an empty path means the target's own indexer.
    /// </summary>
    public class NestedDefaultPropertyReflector
    {
        readonly PropertyInfo[] path;
        readonly PropertyInfo indexer;

        public NestedDefaultPropertyReflector(Type type, string path)
        {
            var steps = new List<PropertyInfo>();
            foreach (var name in path.Split(new[] { '.' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var step = type.GetProperty(name, BindingFlags.Public | BindingFlags.Instance);
                if (step == null)
                    throw new MissingMemberException(type.FullName, name);
                steps.Add(step);
                type = step.PropertyType;
            }
            this.path = steps.ToArray();
            indexer = type.GetProperties(BindingFlags.Public | BindingFlags.Instance).Single(p => p.GetIndexParameters().Length == 1);
        }

        object Owner(object target)
        {
            foreach (var step in path)
                target = step.GetValue(target, null);
            return target;
        }

        public object GetValue(object target, object index)
        {
            return Invoker.Invoke(() => indexer.GetValue(Owner(target), new[] { index }));
        }

        public void SetValue(object target, object index, object value)
        {
            Invoker.Invoke(() => { indexer.SetValue(Owner(target), value, new[] { index }); return null; });
        }
    }
}

namespace MelvoNor.General.Buffers
{
    public static class ByteArrayExtensions
    {
        /// <summary>
        /// Big-endian +1 in place; true when every byte was 0xFF (the array is then all zeros).
        /// </summary>
        public static bool Increment(this byte[] buffer)
        {
            for (int i = buffer.Length - 1; i >= 0; i--)
                if (++buffer[i] != 0)
                    return false;
            return true;
        }

        /// <summary>
        /// Big-endian -1 in place; true when every byte was 0x00 (the array is then all 0xFF).
        /// </summary>
        public static bool Decrement(this byte[] buffer)
        {
            for (int i = buffer.Length - 1; i >= 0; i--)
                if (buffer[i]-- != 0)
                    return false;
            return true;
        }
    }

    /// <summary>
    /// Unsigned lexicographic order; a prefix sorts first.
    /// </summary>
    sealed class ByteArrayComparer : IComparer<byte[]>
    {
        internal static readonly ByteArrayComparer Instance = new ByteArrayComparer();

        public int Compare(byte[] x, byte[] y)
        {
            int n = Math.Min(x.Length, y.Length);
            for (int i = 0; i < n; i++)
                if (x[i] != y[i])
                    return x[i].CompareTo(y[i]);
            return x.Length.CompareTo(y.Length);
        }
    }
}

namespace MelvoNor.General.Collections
{
    public interface IIndexer<T>
    {
        int Count { get; }
        T this[int index] { get; }
    }

    sealed class ListIndexer<T> : IIndexer<T>
    {
        readonly IList<T> items;

        internal ListIndexer(IList<T> items)
        {
            this.items = items;
        }

        public int Count { get { return items.Count; } }
        public T this[int index] { get { return items[index]; } }
    }
}
