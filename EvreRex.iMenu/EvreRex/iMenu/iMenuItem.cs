/*
 * Menu entry whose ImageIndex, iMenuImages and Text setters notify item-changed handlers on every
 * assignment, even when the value is unchanged, while Name and Tag are stored silently. Handlers
 * are added and removed under a lock on the item instance, and RaiseChanged passes the item as
 * sender.
 */
using System.Runtime.CompilerServices;
using EvreRex.TransparentControls;

namespace EvreRex.iMenu
{
	public class iMenuItem
	{
		internal delegate void ItemEventHandler(object sender, iMenuItem aMenuItem);
		private ItemEventHandler itemChanged;

		[MethodImpl(MethodImplOptions.Synchronized)]
		internal void AddItemHandler(ItemEventHandler handler)
		{
			itemChanged += handler;
		}

		[MethodImpl(MethodImplOptions.Synchronized)]
		internal void RemoveItemHandler(ItemEventHandler handler)
		{
			itemChanged -= handler;
		}

		internal void RaiseChanged(iMenuItem e)
		{
			if (itemChanged != null)
				itemChanged(this, e);
		}

		public int ImageIndex { get { return imageIndex; } set { imageIndex = value; RaiseChanged(this); } }
		public iMenuImages iMenuImages { get { return menuImages;  } set { menuImages = value; RaiseChanged(this); } }
		public string Text { get { return text;  } set { text = value; RaiseChanged(this); } }
		public string Name { get { return name;  } set { name = value; } }
		public object Tag { get { return tag;  } set { tag = value; } }

		private int imageIndex;
		private iMenuImages menuImages;
		private string text;
		private object tag;
		private string name;
	}
}
