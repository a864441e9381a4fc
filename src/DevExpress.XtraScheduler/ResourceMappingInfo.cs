/*
 * Binds the four resource properties Id, Caption, Color and Image to field names in a data source.
 * Each property reads and writes its field name through the base class's member dictionary, which
 * PopuplateMemberDictionary fills with empty strings. CreateMemberHash records the current field
 * names, keyed by ResourceMappingType. CreateDefaultMemberHash supplies field names equal to the
 * property names. AddMappingsCore turns either hash into mapping objects through CreateMapping and
 * the base AddMapping.
 */
#region Using Directives

using System;
using System.ComponentModel;

using DevExpress.XtraScheduler.Native;
using System.Collections;

#endregion

namespace DevExpress.XtraScheduler {
	public class ResourceMappingInfo : MappingInfoBase {
		[
		Description("Gets or sets the data field which a resource's Resource.Id property is bound to."),
		DefaultValue(""),
		AutoFormatDisable,
		NotifyParentProperty(true),
		TypeConverter("DevExpress.XtraScheduler.Design.ColumnNameConverter, DevExpress.XtraScheduler.v7.3.Design")
		]
		public virtual string Id { get { return GetMappingMember("Id"); } set { SetMappingMember("Id", value); } }

		[
		Description("Gets or sets the data field which a resource's Resource.Caption property is bound to.")
		,
		DefaultValue(""),
		AutoFormatDisable,
		NotifyParentProperty(true),
		TypeConverter("DevExpress.XtraScheduler.Design.ColumnNameConverter, DevExpress.XtraScheduler.v7.3.Design")
		]
		public virtual string Caption { get { return GetMappingMember("Caption"); } set { SetMappingMember("Caption", value); } }

		[
		Description("Gets or sets the data field which a resource's Resource.Color property is bound to."),
		DefaultValue(""),
		AutoFormatDisable,
		NotifyParentProperty(true),
		TypeConverter("DevExpress.XtraScheduler.Design.ColumnNameConverter, DevExpress.XtraScheduler.v7.3.Design")
		]
		public virtual string Color { get { return GetMappingMember("Color"); } set { SetMappingMember("Color", value); } }

		[
		Description("Gets or sets the data field which a resource's Resource.Image property is bound to."),
		DefaultValue(""),
		AutoFormatDisable,
		NotifyParentProperty(true),
		TypeConverter("DevExpress.XtraScheduler.Design.ColumnNameConverter, DevExpress.XtraScheduler.v7.3.Design")
		]
		public virtual string Image { get { return GetMappingMember("Image"); } set { SetMappingMember("Image", value); } }

		/// <summary>
		/// The keys must match the strings the properties pass to GetMappingMember and
		/// SetMappingMember, so each property starts out mapped to an empty field name.
		/// </summary>
		protected internal override void PopuplateMemberDictionary() {
			MemberDictionary.Add("Id", String.Empty);
			MemberDictionary.Add("Caption", String.Empty);
			MemberDictionary.Add("Color", String.Empty);
			MemberDictionary.Add("Image", String.Empty);
		}
		/// <summary>
		/// Any value outside these four cases gives null, and that null goes straight to
		/// AddMapping.
		/// </summary>
		internal MappingBase CreateMapping(ResourceMappingType type) {
			switch (type) {
				case ResourceMappingType.Caption:
					return new ResourceCaptionMapping();
				case ResourceMappingType.Color:
					return new ResourceColorMapping();
				case ResourceMappingType.Id:
					return new ResourceIdMapping();
				case ResourceMappingType.Image:
					return new ResourceImageMapping();
				default:
					return null;
			}
		}
		/// <summary>
		/// Only Id is listed, so Caption, Color and Image may be left unmapped.
		/// </summary>
		public override string[] GetRequiredMappingNames() {
			return new string[] { "Id" };
		}
		/// <summary>
		/// Maps each type to a field with the same name as the property, so for example Color maps
		/// to a column named "Color".
		/// </summary>
		protected internal override Hashtable CreateDefaultMemberHash() {
			Hashtable result = new Hashtable();
			result[ResourceMappingType.Id] = "Id";
			result[ResourceMappingType.Caption] = "Caption";
			result[ResourceMappingType.Color] = "Color";
			result[ResourceMappingType.Image] = "Image";
			return result;
		}
		/// <summary>
		/// The current property values are copied into the hash when it is built, so later changes
		/// to the properties do not show in a hash already returned.
		/// </summary>
		protected internal override Hashtable CreateMemberHash() {
			Hashtable result = new Hashtable();
			result[ResourceMappingType.Id] = Id;
			result[ResourceMappingType.Caption] = Caption;
			result[ResourceMappingType.Color] = Color;
			result[ResourceMappingType.Image] = Image;
			return result;
		}
		/// <summary>
		/// A type missing from memberHash yields null, which Convert.ToString turns into an empty
		/// string, so ignoreEmptyMember then decides whether that mapping is added.
		/// </summary>
		protected internal override void AddMappingsCore(MappingCollection mappings, Hashtable memberHash, bool ignoreEmptyMember) {
			AddResourceMapping(mappings, ResourceMappingType.Id, memberHash[ResourceMappingType.Id], ignoreEmptyMember);
			AddResourceMapping(mappings, ResourceMappingType.Caption, memberHash[ResourceMappingType.Caption], ignoreEmptyMember);
			AddResourceMapping(mappings, ResourceMappingType.Color, memberHash[ResourceMappingType.Color], ignoreEmptyMember);
			AddResourceMapping(mappings, ResourceMappingType.Image, memberHash[ResourceMappingType.Image], ignoreEmptyMember);
		}
		void AddResourceMapping(MappingCollection target, ResourceMappingType type, object member, bool ignoreEmptyMember) {
			AddMapping(target, CreateMapping(type), Convert.ToString(member), ignoreEmptyMember);
		}
	}
}
