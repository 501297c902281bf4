/*
 * Carries a clicked row item's name and row index as read-only values, both set by the constructor
 * and never changed afterwards.
 */
using System;

namespace EvreRex.ComboBox
{
	public class RowItemClickedEventArgs : EventArgs
	{
		#region Fields

		private string _name = string.Empty;
		private int _rowIndex = -1;

		#endregion

		#region Ctor

		public RowItemClickedEventArgs (string aName, int aRowIndex)
		{
			_name = aName;
			_rowIndex = aRowIndex;
		}

		#endregion

		public string Name
		{
			get { return _name; }
		}

		public int RowIndex
		{
			get { return _rowIndex; }
		}
	}
}
