/*
 * Carries a pair of indices, the one before and the one after a change, as event data. Both are
 * set once in the constructor, with no check on their values, and are only readable afterwards.
 */
using System;

namespace EvreRex.iWheel
{
    public class IndexChangedEventArgs : EventArgs
    {
        #region Fields

        private int originalIndex;
        private int newIndex;

        #endregion

        public IndexChangedEventArgs( int aOriginalIndex, int aNewIndex )
        {
            originalIndex = aOriginalIndex;
            newIndex = aNewIndex;
        }

        #region Access Methods

        public int OriginalIndex
        {
            get
            {
                return originalIndex;
            }
        }

        public int NewIndex
        {
            get
            {
                return newIndex;
            }
        }

        #endregion
    }
}
