/*
 * Reports how a selection changed as a read-only SelectionType; KeyPress equals ByMouse, so the
 * two cannot be told apart.
 */
using System;

namespace EvreRex.ComboBox
{
	public class SelectedIndexChangedEventArgs : EventArgs
	{
		#region Fields

		private SelectionType _selection = SelectionType.Unknown;

		#endregion

		#region Ctor

		public SelectedIndexChangedEventArgs (SelectionType aSelection)
		{
			_selection = aSelection;
		}

		#endregion

		public SelectionType Selection
		{
			get { return _selection; }
		}
	}
}
