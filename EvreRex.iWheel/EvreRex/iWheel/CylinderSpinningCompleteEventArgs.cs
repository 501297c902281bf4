/*
 * Mutable event data holding one cylinder index, 0 until it is set through the property.
 */
namespace EvreRex.iWheel
{
    using System;

    public class CylinderSpinningCompleteEventArgs : EventArgs
    {
        private int cylinderIndex;
        public CylinderSpinningCompleteEventArgs() { }

        public int CylinderIndex
        {
            get { return this.cylinderIndex; }
            set { this.cylinderIndex = value; }
        }
    }
}
