/*
 * Event data carrying one ItemChangeType, set at construction and exposed read-only.
 */
using System;

namespace EvreRex.ComboBox
{
	public class ItemChangedEventArgs : EventArgs
	{
		private ItemChangeType _ChangeType;
		
		public ItemChangedEventArgs(ItemChangeType aType)
		{
			_ChangeType = aType;
		}
		
		public ItemChangeType ChangeType
		{
			get
			{
				return this._ChangeType;
			}
		}
	}
}
