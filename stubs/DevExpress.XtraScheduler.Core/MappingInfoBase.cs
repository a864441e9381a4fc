// Stands in for DevExpress.XtraScheduler.MappingInfoBase and the mapping classes (XtraScheduler core).
using System;
using System.Collections;
using System.Collections.Generic;

namespace DevExpress.XtraScheduler {
	public enum ResourceMappingType { Id, Caption, Color, Image }

	/// <summary>
	/// Which data field each resource property is bound to.
	/// </summary>
	public abstract class MappingInfoBase {
		readonly Dictionary<string, string> memberDictionary = new Dictionary<string, string>();
		protected MappingInfoBase() {
			PopuplateMemberDictionary();
		}
		protected internal Dictionary<string, string> MemberDictionary { get { return memberDictionary; } }
		protected internal string GetMappingMember(string name) { return memberDictionary[name]; }
		protected internal void SetMappingMember(string name, string value) { memberDictionary[name] = value ?? String.Empty; }

		protected internal abstract void PopuplateMemberDictionary();
		public abstract string[] GetRequiredMappingNames();
		protected internal abstract Hashtable CreateDefaultMemberHash();
		protected internal abstract Hashtable CreateMemberHash();
		protected internal abstract void AddMappingsCore(MappingCollection mappings, Hashtable memberHash, bool ignoreEmptyMember);

		/// <summary>The mappings of the fields set on this object; with useDefaults, of the default field names.</summary>
		public MappingCollection GetMappings(bool useDefaults) {
			MappingCollection result = new MappingCollection();
			AddMappingsCore(result, useDefaults ? CreateDefaultMemberHash() : CreateMemberHash(), true);
			return result;
		}
		protected internal void AddMapping(MappingCollection target, MappingBase mapping, string member, bool ignoreEmptyMember) {
			if (mapping == null || (ignoreEmptyMember && String.IsNullOrEmpty(member)))
				return;
			mapping.Member = member;
			target.Add(mapping);
		}
	}

	public abstract class MappingBase {
		public string Member { get; set; }
	}

	public class MappingCollection : List<MappingBase> { }
}

namespace DevExpress.XtraScheduler.Native {
	public class ResourceIdMapping : MappingBase { }
	public class ResourceCaptionMapping : MappingBase { }
	public class ResourceColorMapping : MappingBase { }
	public class ResourceImageMapping : MappingBase { }
}
