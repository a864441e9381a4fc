/*
 * Models a time zone as a base UTC offset plus standard and daylight biases, with two switch rules
 * that each pack a month, a week index and a time of day into a DateTime. GetDaylightChanges turns
 * those rules into concrete dates for a given year. GetUtcOffset then adds the daylight delta only
 * while a moment falls inside that interval. Most property setters mark the zone Custom and raise
 * Changed; setting Id to a preset instead copies a whole zone from the helper's table. The
 * should-serialize methods are registered by name in the constructor, so the serializer writes
 * fields only for Custom zones whose values differ from their defaults.
 */
#region Using Directives



using System.Collections.Generic; using System.ComponentModel;using System;
using DevExpress.Utils;
using DevExpress.Utils.Serializing;
using System.Globalization;

using DevExpress.XtraScheduler.Native;
using DevExpress.Utils.Serializing.Helpers;

#endregion

namespace DevExpress.XtraScheduler {
	#region SchedulerTimeZone
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class SchedulerTimeZone : TimeZone, ICloneable, IXtraSupportShouldSerialize {
		#region Fields
		const string defaultStandardName = "";
		const string defaultDaylightName = "";
		const string defaultDisplayName = "";
		#region Default Timespans
		static readonly TimeSpan defaultUtcOffset = TimeSpan.Zero;
		static readonly TimeSpan defaultStandardBias = TimeSpan.Zero;
		static readonly TimeSpan defaultDaylightBias = TimeSpan.Zero;
		#endregion
		#region Default Dates
		const DayOfWeek defaultStandardDayOfWeek = DayOfWeek.Sunday;
		const DayOfWeek defaultDaylightDayOfWeek = DayOfWeek.Sunday; 
		static readonly DateTime defaultStandardDate = DateTime.MinValue;
		static readonly DateTime defaultDaylightDate = DateTime.MinValue;
		#endregion
		/// <summary>
		/// Every field starts at its default, so a new instance has equal switch dates and
		/// therefore applies no daylight saving.
		/// </summary>
		string standardName = defaultStandardName;
		string daylightName = defaultDaylightName;
		string displayName = defaultDisplayName;

		TimeSpan utcOffset = defaultUtcOffset;
		TimeSpan standardBias = defaultStandardBias;
		TimeSpan daylightBias = defaultDaylightBias;
		DateTime standardDate = defaultStandardDate;
		DateTime daylightDate = defaultDaylightDate;
		/// <summary>
		/// These two fields have no initializer, so they start at default(DayOfWeek), which is
		/// Sunday and matches the default constants.
		/// </summary>
		DayOfWeek standardDayOfWeek;
		DayOfWeek daylightDayOfWeek;

		TimeZoneId id = TimeZoneId.Custom;

		EventHandler onChanged;
		XtraSupportShouldSerializeHelper shouldSerializeHelper = new XtraSupportShouldSerializeHelper();
		#endregion
		/// <summary>
		/// Each name registered here must match a serialized property name, because
		/// IXtraSupportShouldSerialize.ShouldSerialize looks the callback up by that string.
		/// </summary>
		public SchedulerTimeZone() {
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("StandardZoneName", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeStandardZoneName));
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("StandardDayOfWeek", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeStandardDayOfWeek));
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("StandardDate", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeStandardDate));
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("StandardBias", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeStandardBias));
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("DisplayName", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeDisplayName));
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("DaylightZoneName", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeDaylightZoneName));
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("DaylightDayOfWeek", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeDaylightDayOfWeek));
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("DaylightDate", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeDaylightDate));
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("DaylightBias", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeDaylightBias));
			shouldSerializeHelper.RegisterXtraShouldSerializeMethod("UtcOffset", new XtraShouldSerializePropertyDelegate(XtraShouldSerializeUtcOffset));
		}

		#region Properties
		/// <summary>
		/// Reads the same field as StandardZoneName; it is hidden from the property grid so that
		/// the editable property is the only one shown.
		/// </summary>
		[Browsable(false)]
		public override string StandardName {
			get { return standardName; }
		}
		[Browsable(false)]
		public override string DaylightName {
			get { return daylightName; }
		}

		[AutoFormatDisable]
		[RefreshProperties(RefreshProperties.All)]
		[Localizable(true)]
		[NotifyParentProperty(true)]
		[Description("Gets or sets the name of the time zone which will be used when the current date belongs to the standard time period.")]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		public string StandardZoneName {
			get { return standardName; }
			set {
				// An unchanged value returns early, so setting the same name neither clears a
				// preset Id nor raises Changed.
				if (standardName == value)
					return;
				standardName = value;
				id = TimeZoneId.Custom;
				RaiseChanged();
			}
		} 
		internal bool ShouldSerializeStandardZoneName() {
			// A preset zone serializes none of its fields except Id, because a preset can be
			// rebuilt from Id alone.
			return id == TimeZoneId.Custom && standardName != defaultStandardName;
		}
		internal bool XtraShouldSerializeStandardZoneName() {
			return ShouldSerializeStandardZoneName();
		}

		[AutoFormatDisable]
		[RefreshProperties(RefreshProperties.All)]
		[Localizable(true)]
		[NotifyParentProperty(true)]
		[Description("Gets or sets the name of the time zone which will be used when the current date belongs to the daylight saving time period.")]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		public string DaylightZoneName {
			get { return daylightName; }
			set {
				if (daylightName == value)
					return;
				daylightName = value;
				id = TimeZoneId.Custom;
				RaiseChanged();
			}
		}
		internal bool ShouldSerializeDaylightZoneName() {
			return id == TimeZoneId.Custom && daylightName != defaultDaylightName;
		}
		internal bool XtraShouldSerializeDaylightZoneName() {
			return ShouldSerializeDaylightZoneName();
		}
		
		[AutoFormatDisable]
		[RefreshProperties(RefreshProperties.All)]
		[Localizable(true)]
		[NotifyParentProperty(true)]
		[Description("Gets or sets the display name for this time zone.")]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		public string DisplayName {
			get { return displayName; }
			// Unlike the other setters, changing the display name leaves Id as it is, so a preset
			// zone keeps its preset Id.
			set {
				if (displayName == value)
					return;
				displayName = value;
				RaiseChanged();
			}
		}
		internal bool ShouldSerializeDisplayName() {
			return id == TimeZoneId.Custom && displayName != defaultDisplayName;
		}
		internal bool XtraShouldSerializeDisplayName() {
			return ShouldSerializeDisplayName();
		}
		
		[RefreshProperties(RefreshProperties.All)]
		[NotifyParentProperty(true)]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		[AutoFormatDisable]
		[Description("Gets or sets the UTC offset for this time zone.")]
		public TimeSpan UtcOffset {
			get { return utcOffset; }
			set {
				if (utcOffset == value)
					return;
				utcOffset = value;
				id = TimeZoneId.Custom;
				RaiseChanged();
			}
		}
		internal bool ShouldSerializeUtcOffset() {
			return id == TimeZoneId.Custom && utcOffset != defaultUtcOffset;
		}
		/// <summary>
		/// Goes through the setter, so a reset that changes the value also switches Id to Custom
		/// and raises Changed.
		/// </summary>
		internal void ResetUtcOffset() {
			UtcOffset = defaultUtcOffset;
		}
		internal bool XtraShouldSerializeUtcOffset() {
			return ShouldSerializeUtcOffset();
		}

		[RefreshProperties(RefreshProperties.All)]
		[NotifyParentProperty(true)] 
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		[Description("Gets or sets the time offset for the standard time period.")]
		[AutoFormatDisable]
		public TimeSpan StandardBias {
			get { return standardBias; }
			set {
				if (standardBias == value)
					return;
				standardBias = value;
				id = TimeZoneId.Custom;
				RaiseChanged();
			}
		}
		internal bool ShouldSerializeStandardBias() {
			return id == TimeZoneId.Custom && standardBias != defaultStandardBias;
		}
		internal void ResetStandardBias() {
			StandardBias = defaultStandardBias;
		}
		internal bool XtraShouldSerializeStandardBias() {
			return ShouldSerializeStandardBias();
		}

		[RefreshProperties(RefreshProperties.All)]
		[AutoFormatDisable] 
		[NotifyParentProperty(true)]
		[Description("Gets or sets the time offset for the daylight saving time period.")]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		public TimeSpan DaylightBias {
			get { return daylightBias; }
			set {
				if (daylightBias == value)
					return;
				daylightBias = value;
				id = TimeZoneId.Custom;
				RaiseChanged();
			}
		}
		internal bool ShouldSerializeDaylightBias() {
			return id == TimeZoneId.Custom && daylightBias != defaultDaylightBias;
		}
		internal void ResetDaylightBias() {
			DaylightBias = defaultDaylightBias;
		}
		internal bool XtraShouldSerializeDaylightBias() {
			return ShouldSerializeDaylightBias();
		}
		
		/// <summary>
		/// Only the Month, the Day and the time of day are used: Day is read as a week-of-month
		/// index by CalcDaylightSwitchDate, and the Year is ignored.
		/// </summary>
		[NotifyParentProperty(true)] 
		[AutoFormatDisable]
		[Description("Gets or sets the date on which standard time starts and daylight saving time ends.")]
		[RefreshProperties(RefreshProperties.All)]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		public DateTime StandardDate {
			get { return standardDate; }
			set {
				if (standardDate == value)
					return;
				standardDate = value;
				id = TimeZoneId.Custom;
				RaiseChanged();
			}
		}
		internal bool ShouldSerializeStandardDate() {
			return id == TimeZoneId.Custom && standardDate != defaultStandardDate;
		}
		internal void ResetStandardDate() {
			StandardDate = defaultStandardDate;
		}
		internal bool XtraShouldSerializeStandardDate() {
			return ShouldSerializeStandardDate();
		}

		[NotifyParentProperty(true)]
		[Description("Gets or sets the date when daylight saving time starts and standard time ends.")]
		[AutoFormatDisable]
		[RefreshProperties(RefreshProperties.All)]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		public DateTime DaylightDate {
			get { return daylightDate; }
			set {
				if (daylightDate == value)
					return;
				daylightDate = value;
				id = TimeZoneId.Custom;
				RaiseChanged();
			}
		}
		internal bool ShouldSerializeDaylightDate() {
			return id == TimeZoneId.Custom && daylightDate != defaultDaylightDate;
		}
		internal void ResetDaylightDate() {
			DaylightDate = defaultDaylightDate;
		}
		internal bool XtraShouldSerializeDaylightDate() {
			return ShouldSerializeDaylightDate();
		}

		/// <summary>
		/// Gives the weekday on which the standard-time switch happens, within the week that
		/// StandardDate's Day selects.
		/// </summary>
		[AutoFormatDisable]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		[RefreshProperties(RefreshProperties.All)]
		internal DayOfWeek StandardDayOfWeek {
			get { return standardDayOfWeek; }
			set {
				if (standardDayOfWeek == value)
					return;
				standardDayOfWeek = value;
				id = TimeZoneId.Custom;
				RaiseChanged();
			}
		}
		internal bool ShouldSerializeStandardDayOfWeek() {
			return id == TimeZoneId.Custom && standardDayOfWeek != defaultStandardDayOfWeek;
		}
		internal void ResetStandardDayOfWeek() {
			StandardDayOfWeek = defaultStandardDayOfWeek;
		}
		internal bool XtraShouldSerializeStandardDayOfWeek() {
			return ShouldSerializeStandardDayOfWeek();
		}

		[AutoFormatDisable]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue)]
		[RefreshProperties(RefreshProperties.All)]
		internal DayOfWeek DaylightDayOfWeek {
			get { return daylightDayOfWeek; }
			set {
				if (daylightDayOfWeek == value)
					return;
				daylightDayOfWeek = value;
				id = TimeZoneId.Custom;
				RaiseChanged();
			}
		}
		internal bool ShouldSerializeDaylightDayOfWeek() {
			return id == TimeZoneId.Custom && daylightDayOfWeek != defaultDaylightDayOfWeek;
		}
		internal void ResetDaylightDayOfWeek() {
			DaylightDayOfWeek = defaultDaylightDayOfWeek;
		}
		internal bool XtraShouldSerializeDaylightDayOfWeek() {
			return ShouldSerializeDaylightDayOfWeek();
		}

		[DefaultValue(TimeZoneId.Custom)]
		[AutoFormatDisable]
		[RefreshProperties(RefreshProperties.All)]
		[Description("Gets or sets the ID value of the time zone.")]
		[XtraSerializableProperty(XtraSerializationFlags.DefaultValue, 999)]
		[NotifyParentProperty(true)]
		public TimeZoneId Id {
			get { return id; }
			// The new id is stored before the lookup. If the table holds no entry for it, only the
			// id changes and the other fields keep their old values.
			set {
				if (id == value)
					return;
				id = value;
				if (id != TimeZoneId.Custom) {
					SchedulerTimeZone tz = (SchedulerTimeZone) SchedulerTimeZoneHelper.Instance.TimeZonesHT[id];
					// Assign writes fields directly, bypassing the setters, so copying the preset
					// does not reset Id to Custom and raises no extra events. The single
					// RaiseChanged below covers the whole change.
					if (tz != null)
						Assign(tz);
				}
				RaiseChanged();
			}
		}
		/// <summary>
		/// Equal switch dates make CalculateUtcOffset see a zero-length daylight interval, so in
		/// that case the zone has no daylight saving to adjust.
		/// </summary>
		internal bool CanAdjustDaylightSettings { get { return DaylightDate != StandardDate; } }
		#endregion

		#region Events
		protected internal event EventHandler Changed { add { onChanged += value; } remove { onChanged -= value; } }
		#endregion
		/// <summary>
		/// Handlers are invoked synchronously on the thread that changed the property.
		/// </summary>
		protected internal virtual void RaiseChanged() {
			if (onChanged != null)
				onChanged(this, EventArgs.Empty);
		}

		/// <summary>
		/// Compares Id, the offsets, the switch dates and the weekdays. Names and display name are
		/// not compared, so two zones that differ only in text count as equal.
		/// </summary>
		public override bool Equals(object obj) {
			SchedulerTimeZone tz = obj as SchedulerTimeZone;
			if (tz == null)
				return false;

			return tz.Id == this.Id && tz.UtcOffset == this.UtcOffset && tz.StandardBias == this.StandardBias
				&& tz.DaylightBias == this.DaylightBias && tz.StandardDate == this.StandardDate
				&& tz.DaylightDate == this.DaylightDate && tz.StandardDayOfWeek == this.StandardDayOfWeek
				&& tz.DaylightDayOfWeek == this.DaylightDayOfWeek;
		}
		public override int GetHashCode() {
			return base.GetHashCode();
		}
		/// <summary>
		/// Copies every data field including id, but leaves this instance's Changed subscribers and
		/// serialization helper untouched, and raises no event.
		/// </summary>
		protected internal virtual void Assign(SchedulerTimeZone src) {
			this.standardName = src.standardName;
			this.daylightName = src.daylightName;
			this.displayName = src.displayName;

			this.utcOffset = src.utcOffset;
			this.standardBias = src.standardBias;
			this.daylightBias = src.daylightBias;
			this.standardDate = src.standardDate;
			this.daylightDate = src.daylightDate;
			this.standardDayOfWeek = src.standardDayOfWeek;
			this.daylightDayOfWeek = src.daylightDayOfWeek;
			this.id = src.id;
		}
		#region ICloneable implementation
		object ICloneable.Clone() {
			return CloneCore();
		}
		public SchedulerTimeZone Clone() {
			return CloneCore();
		}
		/// <summary>
		/// A fresh instance gets its own helper registrations from the constructor; event
		/// subscribers are not carried over to the copy.
		/// </summary>
		protected internal virtual SchedulerTimeZone CloneCore() {
			SchedulerTimeZone res = new SchedulerTimeZone();
			res.Assign(this);
			return res;
		}
		#endregion

		/// <summary>
		/// Returns the daylight delta when time lies in the daylight interval, and zero otherwise.
		/// A null interval or Start equal to End means no daylight saving at all.
		/// </summary>
		protected internal virtual TimeSpan CalculateUtcOffset(DateTime time, DaylightTime daylightTime) {
			if (daylightTime == null || daylightTime.Start == daylightTime.End)
				return TimeSpan.Zero;
			DateTime start, end;
			// A positive delta moves the start later by the delta, and a negative one moves the
			// end later. For example, with Start at 02:00 and Delta +1h, the interval begins at
			// 03:00, so wall-clock times in the skipped hour get no daylight offset.
			if (daylightTime.Delta.Ticks > 0) {
				start = daylightTime.Start + daylightTime.Delta;
				end = daylightTime.End;
			}
			else {
				start = daylightTime.Start;
				end = daylightTime.End - daylightTime.Delta;
			}
			// When start is after end, the daylight period crosses the new year. For example, with
			// start on Oct 1 and end on Apr 1, a January time matches time < end and gets the
			// delta.
			if (start > end) {
				if (time < end || time >= start)
					return daylightTime.Delta;
				else
					return TimeSpan.Zero;
			}
			else {
				if (time >= start && time < end)
					return daylightTime.Delta;
				else
					return TimeSpan.Zero;
			}
		}
	
		#region GetUtcOffset
		/// <summary>
		/// Rebuilds the daylight interval for time.Year on every call and does not cache it.
		/// </summary>
		public override TimeSpan GetUtcOffset(DateTime time) {
			return GetUtcOffset(time, GetDaylightChanges(time.Year));
		}
		public virtual TimeSpan GetUtcOffset(DateTime time, DaylightTime daylightInterval) {
			TimeSpan daylightDelta = CalculateUtcOffset(time, daylightInterval);
			// Example: utcOffset of -5h, standardBias 0 and daylightBias -1h give a delta of +1h,
			// so a time inside the interval yields -4h.
			return utcOffset + daylightDelta;
		}
		#endregion
		#region	CalcDaylightSwitchDate
		/// <summary>
		/// Example: a rule date of March 2 at 02:00 with Sunday in 2024 becomes the second Sunday
		/// of March 2024 (March 10), then 02:00 is added.
		/// </summary>
		protected internal virtual DateTime CalcDaylightSwitchDate(DateTime daylightSwitchDateInfo, int year, DayOfWeek dayOfWeek) {
			DateTime res = CalcActualDate(year, daylightSwitchDateInfo.Month, dayOfWeek, (WeekOfMonth)daylightSwitchDateInfo.Day);
			res += daylightSwitchDateInfo.TimeOfDay;
			return res;
		}
		#endregion
		#region CalcActualDate
		/// <summary>
		/// Values below First are clamped to First. For values from First up to just below Fifth,
		/// the method counts forward from the 1st of the month. For Fifth and above, it returns the
		/// last targetDayOfWeek of the month.
		/// </summary>
		protected internal virtual DateTime CalcActualDate(int year, int month, DayOfWeek targetDayOfWeek, WeekOfMonth weekOfMonth) {
			if (weekOfMonth < WeekOfMonth.First) {
				weekOfMonth = WeekOfMonth.First;
			}
			if (weekOfMonth < WeekOfMonth.Fifth) {
				DateTime firstDateInMonth = new DateTime(year, month, 1);
				// Example: March 2024 starts on a Friday and the target is Sunday, so 0 - 5 = -5,
				// which becomes 2 after adding 7. With a week value of 2, adding 7 gives 9, so the
				// result is March 10.
				int difference = targetDayOfWeek - firstDateInMonth.DayOfWeek;
				if (difference < 0)
					difference += 7;
				difference += 7 * ((int)weekOfMonth - 1);
				if (difference > 0)
					firstDateInMonth = firstDateInMonth.AddDays(difference);
				return firstDateInMonth;
			}

			DateTime lastDateInMonth = new DateTime(year, month, DateTime.DaysInMonth(year, month));
			// Example: October 31, 2024 is a Thursday and the target is Sunday, so 4 - 0 = 4 days
			// back, giving October 27.
			int daysBack = lastDateInMonth.DayOfWeek - targetDayOfWeek;
			if (daysBack < 0) {
				daysBack += 7;
			}
			if (daysBack > 0) {
				lastDateInMonth = lastDateInMonth.AddDays(-daysBack);
			}
			return lastDateInMonth;
		}
		#endregion
		#region GetDaylightChanges
		public override DaylightTime GetDaylightChanges(int year) {
			// The delta is the standard bias minus the daylight bias. For example, 0 - (-1h) =
			// +1h, so daylight time is one hour ahead of standard time.
			TimeSpan delta = standardBias - daylightBias;
			DateTime start = CalcDaylightSwitchDate(daylightDate, year, daylightDayOfWeek);
			DateTime end = CalcDaylightSwitchDate(standardDate, year, standardDayOfWeek);
			return new DaylightTime(start, end, delta);
		}
		#endregion
		/// <summary>
		/// The daylight bias gives a +1h delta, but both switch dates are MinValue. The interval's
		/// start therefore equals its end, and this zone never applies daylight saving.
		/// </summary>
		internal static SchedulerTimeZone CreateGreenwichTimeZone() {
			return new SchedulerTimeZone() {
				standardName = "Greenwich Standard Time",
				daylightName = "Greenwich Daylight Time",
				displayName = "(GMT) Casablanca, Monrovia",
				utcOffset = TimeSpan.Zero,
				standardBias = TimeSpan.Zero,
				daylightBias = TimeSpan.FromHours(-1),
				standardDate = DateTime.MinValue,
				daylightDate = DateTime.MinValue,
				standardDayOfWeek = DayOfWeek.Sunday,
				daylightDayOfWeek = DayOfWeek.Sunday,
				id = TimeZoneId.Greenwich
			};
		}
		/// <summary>
		/// Delegates to the callbacks registered in the constructor. A property name with no
		/// registered callback falls to the helper's own handling.
		/// </summary>
		bool IXtraSupportShouldSerialize.ShouldSerialize(string propertyName) {
			return shouldSerializeHelper.ShouldSerialize(propertyName);
		}
	}
	#endregion

	#region SchedulerTimeZoneCollection
	/// <summary>
	/// A plain list of zones with no extra behavior beyond List&lt;SchedulerTimeZone&gt;.
	/// </summary>
	public class SchedulerTimeZoneCollection : List<SchedulerTimeZone> {
		public SchedulerTimeZoneCollection()
			: base() {
		}
	}
	#endregion

}
