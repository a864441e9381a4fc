// Stands in for DevExpress.XtraScheduler.AppointmentDisplayOptions (XtraScheduler core), with the AutoFormat attributes and the status display type.
using System;
using DevExpress.Utils.Controls;

namespace DevExpress.XtraScheduler {
	[AttributeUsage(AttributeTargets.All)]
	public sealed class AutoFormatEnableAttribute : Attribute { }
	[AttributeUsage(AttributeTargets.All)]
	public sealed class AutoFormatDisableAttribute : Attribute { }

	public enum AppointmentStatusDisplayType { Never, Time, Bounds }

	/// <summary>
	/// The base of the Day/Week/Month view options.
	/// </summary>
	public class AppointmentDisplayOptions : SchedulerNotificationOptions {
		bool snapToCells, showRecurrence, showReminder;
		AppointmentStatusDisplayType statusDisplayType;
		internal virtual AppointmentStatusDisplayType DefaultStatusDisplayType { get { return AppointmentStatusDisplayType.Bounds; } }
		internal virtual bool DefaultShowRecurrence { get { return true; } }
		internal virtual bool DefaultShowReminder { get { return true; } }

		public virtual bool SnapToCells {
			get { return snapToCells; }
			set { if (snapToCells == value) return; snapToCells = value; OnChanged(new BaseOptionChangedEventArgs("SnapToCells", !value, value)); }
		}
		protected internal virtual bool ShouldSerializeSnapToCells() { return !SnapToCells; }
		protected internal virtual void ResetSnapToCells() { SnapToCells = true; }

		public AppointmentStatusDisplayType StatusDisplayType {
			get { return statusDisplayType; }
			set {
				AppointmentStatusDisplayType prevValue = statusDisplayType;
				if (prevValue == value) return;
				statusDisplayType = value;
				OnChanged(new BaseOptionChangedEventArgs("StatusDisplayType", prevValue, value));
			}
		}
		public bool ShowRecurrence {
			get { return showRecurrence; }
			set { if (showRecurrence == value) return; showRecurrence = value; OnChanged(new BaseOptionChangedEventArgs("ShowRecurrence", !value, value)); }
		}
		public bool ShowReminder {
			get { return showReminder; }
			set { if (showReminder == value) return; showReminder = value; OnChanged(new BaseOptionChangedEventArgs("ShowReminder", !value, value)); }
		}

		protected internal override void ResetCore() {
			ResetSnapToCells();
			StatusDisplayType = DefaultStatusDisplayType;
			ShowRecurrence = DefaultShowRecurrence;
			ShowReminder = DefaultShowReminder;
		}
		public override void Assign(BaseOptions options) {
			AppointmentDisplayOptions source = options as AppointmentDisplayOptions;
			if (source == null)
				return;
			BeginUpdate();
			try {
				SnapToCells = source.SnapToCells;
				StatusDisplayType = source.StatusDisplayType;
				ShowRecurrence = source.ShowRecurrence;
				ShowReminder = source.ShowReminder;
			}
			finally {
				EndUpdate();
			}
		}
	}
}

namespace DevExpress.XtraScheduler.States {
	// The scheduler's state classes are not part of these pieces; AppointmentDisplayOptions.cs imports the namespace.
}
