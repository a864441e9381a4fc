/*
 * Base for scheduler option groups whose defaults come from a subclass's ResetCore. The
 * constructor calls Reset, which runs ResetCore inside BeginUpdate/EndUpdate. Changed exposes
 * ChangedCore to subclasses and the assembly.
 */
using DevExpress.Utils.Controls;
namespace DevExpress.XtraScheduler {
	#region SchedulerNotificationOptions
	public abstract class SchedulerNotificationOptions : DevExpress.Utils.Controls.BaseOptions {
		protected internal abstract void ResetCore();
		public SchedulerNotificationOptions() {
			// ResetCore runs here, before any derived constructor body.
			Reset();
		}
		protected internal event DevExpress.Utils.Controls.BaseOptionChangedEventHandler Changed { add { ChangedCore += value; } remove { ChangedCore -= value; } }
		public override void Reset() {
			BeginUpdate();
			try {
				ResetCore();
			} finally {
				EndUpdate();
			}
		}
	}
	#endregion
}
