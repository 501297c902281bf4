/*
 * Event data holding the old and new index, both fixed at construction, plus a public Cancel field
 * that handlers may set for the code raising the event to read.
 */
namespace EvreRex.ComboBox
{
    public class IndexEventArgs : System.EventArgs
    {
        private int _oldIndex;
        private int _newIndex;
        public bool Cancel;

        public IndexEventArgs(int nOldIndex, int nNewIndex)
        {
            _oldIndex = nOldIndex;
            _newIndex = nNewIndex;
        }

        public int OldIndex
        {
            get
            { return _oldIndex; }
        }

        public int NewIndex
        { get
            { return _newIndex; }
        }
    }
}
