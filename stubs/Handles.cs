// Part of the stand-ins for the ActiveX controls: DIB and image handles are 32-bit ints in the
// interop, so the stand-ins share one table of small handles instead of pointers.
using System.Collections.Generic;

namespace Stubs
{
    public static class HandleTable
    {
        private static readonly Dictionary<int, object> items = new Dictionary<int, object>();
        private static int next;

        public static int Add(object item)
        {
            lock (items)
            {
                items[++next] = item;
                return next;
            }
        }

        public static object Get(int handle)
        {
            lock (items)
            {
                object item;
                if (!items.TryGetValue(handle, out item))
                    throw new System.ArgumentException("Invalid handle " + handle);
                return item;
            }
        }

        /// <summary>Puts a new item under a handle that is in the table.</summary>
        public static void Set(int handle, object item)
        {
            Get(handle);
            lock (items) items[handle] = item;
        }

        public static void Free(int handle)
        {
            lock (items) items.Remove(handle);
        }
    }
}
