// Stands in for DevExpress.Utils.Serializing (DevExpress.Utils): the serialization attribute and the ShouldSerialize helper.
using System;
using System.Collections.Generic;

namespace DevExpress.Utils.Serializing {
	[Flags]
	public enum XtraSerializationFlags { None = 0, DefaultValue = 1 }

	[AttributeUsage(AttributeTargets.Property)]
	public class XtraSerializablePropertyAttribute : Attribute {
		public XtraSerializablePropertyAttribute() : this(XtraSerializationFlags.None) { }
		public XtraSerializablePropertyAttribute(XtraSerializationFlags flags) : this(flags, 0) { }
		public XtraSerializablePropertyAttribute(XtraSerializationFlags flags, int order) { Flags = flags; Order = order; }
		public XtraSerializationFlags Flags { get; private set; }
		public int Order { get; private set; }
	}

	public interface IXtraSupportShouldSerialize {
		bool ShouldSerialize(string propertyName);
	}
}

namespace DevExpress.Utils.Serializing.Helpers {
	public delegate bool XtraShouldSerializePropertyDelegate();

	/// <summary>A property with no registered method is always serialized.</summary>
	public class XtraSupportShouldSerializeHelper {
		readonly Dictionary<string, XtraShouldSerializePropertyDelegate> methods = new Dictionary<string, XtraShouldSerializePropertyDelegate>();
		public void RegisterXtraShouldSerializeMethod(string propertyName, XtraShouldSerializePropertyDelegate method) {
			methods[propertyName] = method;
		}
		public bool ShouldSerialize(string propertyName) {
			XtraShouldSerializePropertyDelegate method;
			return !methods.TryGetValue(propertyName, out method) || method();
		}
	}
}
