/*
 * Holds the appointment display settings for the Day, Week and Month scheduler views, built on the
 * shared AppointmentDisplayOptions base. Each property setter ignores a value equal to the current
 * one; otherwise it stores the value and raises OnChanged with the old and new values. ResetCore
 * restores the base defaults first and then the view's own. Assign copies from another options
 * object inside a BeginUpdate/EndUpdate bracket.
 */
using System;
using System.ComponentModel;
using DevExpress.Utils.Controls;
using DevExpress.Utils.Serializing;
using System.Drawing.Design;
using DevExpress.XtraScheduler.States;
namespace DevExpress.XtraScheduler {
	#region DayViewAppointmentDisplayOptions
	public class DayViewAppointmentDisplayOptions : AppointmentDisplayOptions {
		const bool defaultShowShadows = true;
		const AppointmentStatusDisplayType defaultAllDayAppointmentsStatusDisplayType = AppointmentStatusDisplayType.Never;
		bool showShadows;
		AppointmentStatusDisplayType allDayAppointmentsStatusDisplayType;
		/// <summary>
		/// The day view's default status display type is Time, overriding the base default.
		/// </summary>
		internal override AppointmentStatusDisplayType DefaultStatusDisplayType { get { return AppointmentStatusDisplayType.Time; } }
		#region PUBLIC
		[XtraSerializableProperty]
		[DefaultValue(defaultShowShadows)]
		[NotifyParentProperty(true)]
		[Category("Appearance")]
		[AutoFormatEnable]
		[Description("Gets or sets a value indicating if shadows are shown for appointments.")]
		public bool ShowShadows {
			get { return this.showShadows; }
			set {
				// An equal value returns early, so setting the same value raises no change
				// notification.
				if (Object.Equals(this.showShadows, value))
					return;
				this.showShadows = value;
				// A bool can only change by flipping, so the old value is rebuilt as the negation:
				// setting true over false reports false to true.
				OnChanged(new BaseOptionChangedEventArgs("ShowShadows", !this.showShadows, this.showShadows));
			}
		}
		[
		XtraSerializableProperty(),
		NotifyParentProperty(true),
		AutoFormatEnable,
		DefaultValue(defaultAllDayAppointmentsStatusDisplayType),
		Category("Appearance"),
		Description("Gets or sets the display type of the AllDayAppointment status.")]
		public virtual AppointmentStatusDisplayType AllDayAppointmentsStatusDisplayType {
			get { return this.allDayAppointmentsStatusDisplayType; }
			set {
				// An enum's old value cannot be derived from the new one, so it is captured before
				// the field is overwritten.
				AppointmentStatusDisplayType prevValue = this.allDayAppointmentsStatusDisplayType;
				if (Object.Equals(this.allDayAppointmentsStatusDisplayType, value))
					return;
				this.allDayAppointmentsStatusDisplayType = value;
				OnChanged(new BaseOptionChangedEventArgs("AllDayAppointmentsStatusDisplayType", prevValue, this.allDayAppointmentsStatusDisplayType));
			}
		}
		#endregion
		/// <summary>
		/// Each default goes through its setter, so only values that differ from the current ones
		/// raise OnChanged.
		/// </summary>
		protected internal override void ResetCore() {
			base.ResetCore();
			AllDayAppointmentsStatusDisplayType = defaultAllDayAppointmentsStatusDisplayType;
			ShowShadows = defaultShowShadows;
		}
		public override void Assign(BaseOptions options) {
			BeginUpdate();
			// A source of another options type still gets its base settings copied. The early
			// return passes through finally, so EndUpdate always balances BeginUpdate.
			try {
				base.Assign(options);
				DayViewAppointmentDisplayOptions source = options as DayViewAppointmentDisplayOptions;
				if (source == null)
					return;
				ShowShadows = source.ShowShadows;
				AllDayAppointmentsStatusDisplayType = source.AllDayAppointmentsStatusDisplayType;
			}
			finally {
				EndUpdate();
			}
		}
	}
	#endregion
	#region WeekViewAppointmentDisplayOptions
	public class WeekViewAppointmentDisplayOptions : AppointmentDisplayOptions {
		const bool defaultShowBordersForSameDayAppointments = false;
		bool showBordersForSameDayAppointments;
		#region PUBLIC
		/// <summary>
		/// The getter always returns true and the setter discards assignments, so the week view
		/// cannot turn off cell snapping.
		/// </summary>
		[Category("Appearance")]
		[Browsable(false), EditorBrowsable(EditorBrowsableState.Never)]
		[AutoFormatEnable]
		public override bool SnapToCells {
			get { return true; }
			set { }
		}
		protected internal override bool ShouldSerializeSnapToCells() {
			// The value is fixed, so it is never serialized.
			return false;
		}
		protected internal override void ResetSnapToCells() {
			// This writes the base property directly because this class's own setter ignores every
			// value.
			base.SnapToCells = true;
		}
		[DefaultValue(defaultShowBordersForSameDayAppointments)]
		[XtraSerializableProperty]
		[NotifyParentProperty(true)]
		[Category("Appearance")]
		[AutoFormatEnable]
		[Description("Gets or sets a value which specifies if left and right borders are shown for same day appointments in the Week view.")]
		public virtual bool ShowBordersForSameDayAppointments {
			get { return this.showBordersForSameDayAppointments; }
			set {
				if (Object.Equals(this.showBordersForSameDayAppointments, value))
					return;
				this.showBordersForSameDayAppointments = value;
				OnChanged(new BaseOptionChangedEventArgs("ShowBordersForSameDayAppointments", !this.showBordersForSameDayAppointments, this.showBordersForSameDayAppointments));
			}
		}
		#endregion
		protected internal override void ResetCore() {
			base.ResetCore();
			ShowBordersForSameDayAppointments = defaultShowBordersForSameDayAppointments;
		}
		public override void Assign(BaseOptions options) {
			BeginUpdate();
			try {
				base.Assign(options);
				WeekViewAppointmentDisplayOptions source = options as WeekViewAppointmentDisplayOptions;
				if (source == null)
					return;
				ShowBordersForSameDayAppointments = source.ShowBordersForSameDayAppointments;
			}
			finally {
				EndUpdate();
			}
		}
	}
	#endregion
	#region MonthViewAppointmentDisplayOptions
	public class MonthViewAppointmentDisplayOptions : WeekViewAppointmentDisplayOptions {
		/// <summary>
		/// The month view keeps the week-view settings but changes the recurrence and reminder
		/// defaults to false.
		/// </summary>
		internal override bool DefaultShowRecurrence { get { return false; } }
		internal override bool DefaultShowReminder { get { return false; } }
	}
	#endregion
}
