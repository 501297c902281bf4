/*
 * Immutable event data for CylinderCollection changes: the change kind plus the affected index,
 * which the collection sets to -1 for removals and clears.
 */
namespace EvreRex.iWheel
{
    using System;

    public class CylindersChangedEventArgs : EventArgs
    {
        private CylinderChangeType type;
        private int cylinderIndex;

        public CylindersChangedEventArgs(CylinderChangeType aType, int aCylindexIndex)
        {
            type = aType;
            cylinderIndex = aCylindexIndex;
        }
        public CylinderChangeType ChangeType
        {
            get { return type; }
        }
        public int CylinderIndex
        {
            get { return cylinderIndex; }
        }
    }
}
