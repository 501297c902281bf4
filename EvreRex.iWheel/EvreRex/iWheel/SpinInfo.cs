using System;

namespace EvreRex.iWheel
{
    /// <summary>
    /// Spin information (used by <see cref="iWheelControl.Spin(SpinInfo[])">iWheelControl.Spin</see>).
    /// </summary>
    public class SpinInfo
    {
        /// <summary>
        /// Index of the cylinder to start spinning (0 = first cylinder) 
        /// </summary>
        public int CylinderIndex;

        /// <summary>
        /// Index of the landing position inside the cylinder to spin to (0 = first item)
        /// </summary>		
        public int LandingPosition;

        /// <summary>
        /// Scroll velocity in pieces per second (a single item has a heigh of 1.0) 
        /// </summary>
        public int ScrollVelocity;

        /// <summary>
        /// Spin time ("equivalent duration of a constant spin in seconds")
        /// </summary>
        public int SpinTime;

        /// <summary>
        /// Compares two SpinInfo objects by their CylinderIndex.
        /// </summary>
        /// <param name="x"></param>
        /// <param name="y"></param>
        /// <returns></returns>
        public static int CompareSpinInfoByCylinderIndex(SpinInfo x, SpinInfo y)
        {
            // Throws if either argument is null; usable as a Comparison delegate to sort spin
            // requests by cylinder.
            return x.CylinderIndex.CompareTo(y.CylinderIndex);
        }

        /// <summary>
        /// Values are stored as given, with no range check against the cylinder count or item
        /// count.
        /// </summary>
        public SpinInfo(int nCylinderIndex, int nLandingPosition, int nScrollVelocity, int nSpinTime)
        {
            CylinderIndex = nCylinderIndex;
            LandingPosition = nLandingPosition;
            ScrollVelocity = nScrollVelocity;
            SpinTime = nSpinTime;
        }
    }

}
