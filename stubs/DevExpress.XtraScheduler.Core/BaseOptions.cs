// Stands in for DevExpress.Utils.Controls.BaseOptions (DevExpress.Utils) and its change event.
using System;

namespace DevExpress.Utils.Controls {
	public delegate void BaseOptionChangedEventHandler(object sender, BaseOptionChangedEventArgs e);

	public class BaseOptionChangedEventArgs : EventArgs {
		public BaseOptionChangedEventArgs(string name, object oldValue, object newValue) {
			Name = name; OldValue = oldValue; NewValue = newValue;
		}
		public string Name { get; private set; }
		public object OldValue { get; private set; }
		public object NewValue { get; private set; }
	}

	/// <summary>
	/// The options base class the scheduler options derive from. Changes made between BeginUpdate
	/// and EndUpdate are reported once, by EndUpdate.
	/// </summary>
	public class BaseOptions {
		int lockUpdate;
		bool changedInUpdate;
		protected event BaseOptionChangedEventHandler ChangedCore;
		public virtual void BeginUpdate() { lockUpdate++; }
		public virtual void EndUpdate() {
			if (--lockUpdate == 0 && changedInUpdate) {
				changedInUpdate = false;
				OnChanged(new BaseOptionChangedEventArgs(null, null, null));
			}
		}
		protected virtual void OnChanged(BaseOptionChangedEventArgs e) {
			if (lockUpdate > 0) { changedInUpdate = true; return; }
			if (ChangedCore != null) ChangedCore(this, e);
		}
		public virtual void Assign(BaseOptions options) { }
		public virtual void Reset() { }
	}
}
