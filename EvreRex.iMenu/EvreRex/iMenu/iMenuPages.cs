using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace EvreRex.iMenu
{
	/// <summary>
	/// The pages of an iMenu. Item changes on any page are handed on to the handlers added with
	/// AddItemsChangedHandler; adding a page raises PropertyChanged "Pages" and removing one raises
	/// "SelectedPage", so the menu can move off a page that no longer exists.
	/// </summary>
	public class iMenuPages : System.Collections.CollectionBase, INotifyPropertyChanged
	{
		private iMenuItem.ItemEventHandler itemsChanged;

		public event PropertyChangedEventHandler PropertyChanged;
		protected virtual void OnPropertyChanged(PropertyChangedEventArgs e)
		{
			if (PropertyChanged != null)
				PropertyChanged(this, e);
		}

		[MethodImpl(MethodImplOptions.Synchronized)]
		internal void AddItemsChangedHandler(iMenuItem.ItemEventHandler handler)
		{
			itemsChanged += handler;
		}

		[MethodImpl(MethodImplOptions.Synchronized)]
		internal void RemoveItemsChangedHandler(iMenuItem.ItemEventHandler handler)
		{
			itemsChanged -= handler;
		}

		public int Add(iMenuPage value)
		{
			return List.Add(value);
		}
		public void Insert(int index, iMenuPage value)
		{
			List.Insert(index, value);
		}
		public void Remove(iMenuPage value)
		{
			List.Remove(value);
		}
		public int IndexOf(iMenuPage value)
		{
			return List.IndexOf(value);
		}
		public bool Contains(iMenuPage value)
		{
			return List.Contains(value);
		}
		public iMenuPage this[int index]
		{
			get { return (iMenuPage)List[index]; }
			set { List[index] = value; }
		}

		private void OnItemsChanged(object sender, iMenuItem item)
		{
			if (itemsChanged != null)
				itemsChanged(sender, item);
		}

		protected override void OnInsertComplete(int index, object value)
		{
			base.OnInsertComplete(index, value);
			((iMenuPage)value).AddPageItemHandler(OnItemsChanged);
			OnPropertyChanged(new PropertyChangedEventArgs("Pages"));
		}

		protected override void OnRemoveComplete(int index, object value)
		{
			base.OnRemoveComplete(index, value);
			((iMenuPage)value).RemovePageItemHandler(OnItemsChanged);
			OnPropertyChanged(new PropertyChangedEventArgs("SelectedPage"));
		}

		protected override void OnSetComplete(int index, object oldValue, object newValue)
		{
			base.OnSetComplete(index, oldValue, newValue);
			((iMenuPage)oldValue).RemovePageItemHandler(OnItemsChanged);
			((iMenuPage)newValue).AddPageItemHandler(OnItemsChanged);
			OnPropertyChanged(new PropertyChangedEventArgs("Pages"));
		}

		protected override void OnClear()
		{
			foreach (iMenuPage page in List)
				page.RemovePageItemHandler(OnItemsChanged);
			base.OnClear();
		}

		protected override void OnClearComplete()
		{
			base.OnClearComplete();
			OnPropertyChanged(new PropertyChangedEventArgs("SelectedPage"));
		}
	}
}
