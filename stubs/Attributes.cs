// Part of the image control stand-in: the image attributes (IMActX8.Attributes of Attribute
// entries) that ImageAttributes lists and SaveAs takes.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using IMActX8;

namespace Stubs
{
    public sealed class ImageAttribute : IMActX8.Attribute
    {
        /// <summary>The flag of an entry whose value is an array.</summary>
        public const int DataArray = unchecked((int)0x80000000);

        public ImageAttribute(string name, tagDataType type, object value, int flags)
        {
            Name = name; Type = type; Value = value; Flags = flags;
        }

        public string Name { get; private set; }
        public tagDataType Type { get; private set; }
        public object Value { get; private set; }
        public int Flags { get; private set; }

        public void Load() { throw new NotSupportedException("Load is not supported by the image control stand-in"); }
    }

    public sealed class AttributeList : Attributes
    {
        public readonly List<ImageAttribute> Items;

        public AttributeList(IEnumerable<ImageAttribute> items) { Items = new List<ImageAttribute>(items); }

        public IEnumerator GetEnumerator() { return Items.GetEnumerator(); }

        public void Clear() { Items.Clear(); }

        public void Remove(object Name) { Items.RemoveAll(a => a.Name == Convert.ToString(Name)); }

        public void Add(string Name, ref object Value, tagDataType Type)
        {
            Remove(Name);
            Items.Add(new ImageAttribute(Name, Type, Value, Value is Array && !(Value is string) ? ImageAttribute.DataArray : 0));
        }
    }
}
