/*
 * Menu page holding an iMenuItems collection and a name, which forwards item-changed notifications
 * from its collection to handlers registered through AddPageItemHandler; adding and removing those
 * handlers is guarded by a lock on the page.
 */
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.Runtime.CompilerServices;
using EvreRex.TransparentControls;

namespace EvreRex.iMenu
{
	public class iMenuPage
	{
		private iMenuItem.ItemEventHandler itemChanged;

		public iMenuPage()
		{
			items = new iMenuItems();
			// The anonymous handler reads itemChanged at call time, so page handlers added later
			// still receive events; it is attached only to the collection created here, not to one
			// later assigned through Items.
			items.AddItemHandler(delegate(object sender, iMenuItem e)
			{
				if (itemChanged != null)
					itemChanged(sender, e);
			});
		}

		[MethodImpl(MethodImplOptions.Synchronized)]
		internal void AddPageItemHandler(iMenuItem.ItemEventHandler handler)
		{
			itemChanged += handler;
		}

		[MethodImpl(MethodImplOptions.Synchronized)]
		internal void RemovePageItemHandler(iMenuItem.ItemEventHandler handler)
		{
			itemChanged -= handler;
		}

		public iMenuItems Items { get { return items; } set { items = value; } }
		public string Name { get { return name; } set { name = value; } }

		private iMenuItems items;
		private string name;
	}
}
