using System.Runtime.CompilerServices;

namespace EvreRex.iMenu
{
	/// <summary>
	/// The items of one page. Every change of an item, and every item added or removed, is
	/// handed on to the handlers added with AddItemHandler.
	/// </summary>
	public class iMenuItems : System.Collections.CollectionBase
	{
		private iMenuItem.ItemEventHandler itemChanged;

		[MethodImpl(MethodImplOptions.Synchronized)]
		internal void AddItemHandler(iMenuItem.ItemEventHandler handler)
		{
			itemChanged += handler;
		}

		[MethodImpl(MethodImplOptions.Synchronized)]
		internal void RemoveItemHandler(iMenuItem.ItemEventHandler handler)
		{
			itemChanged -= handler;
		}

		public int Add(iMenuItem value)
		{
			return List.Add(value);
		}
		public void Insert(int index, iMenuItem value)
		{
			List.Insert(index, value);
		}
		public void Remove(iMenuItem value)
		{
			List.Remove(value);
		}
		public int IndexOf(iMenuItem value)
		{
			return List.IndexOf(value);
		}
		public bool Contains(iMenuItem value)
		{
			return List.Contains(value);
		}
		public iMenuItem this[int index]
		{
			get { return (iMenuItem)List[index]; }
			set { List[index] = value; }
		}

		private void OnItemChanged(object sender, iMenuItem item)
		{
			if (itemChanged != null)
				itemChanged(sender, item);
		}

		protected override void OnInsertComplete(int index, object value)
		{
			base.OnInsertComplete(index, value);
			iMenuItem item = (iMenuItem)value;
			item.AddItemHandler(OnItemChanged);
			OnItemChanged(this, item);
		}

		protected override void OnRemoveComplete(int index, object value)
		{
			base.OnRemoveComplete(index, value);
			iMenuItem item = (iMenuItem)value;
			item.RemoveItemHandler(OnItemChanged);
			OnItemChanged(this, item);
		}

		protected override void OnSetComplete(int index, object oldValue, object newValue)
		{
			base.OnSetComplete(index, oldValue, newValue);
			((iMenuItem)oldValue).RemoveItemHandler(OnItemChanged);
			((iMenuItem)newValue).AddItemHandler(OnItemChanged);
			OnItemChanged(this, (iMenuItem)newValue);
		}

		protected override void OnClear()
		{
			foreach (iMenuItem item in List)
				item.RemoveItemHandler(OnItemChanged);
			base.OnClear();
		}

		protected override void OnClearComplete()
		{
			base.OnClearComplete();
			OnItemChanged(this, null);
		}
	}
}
