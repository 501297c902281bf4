/*
 * Keeps the ordered Cylinder list of one iWheel. CollectionBase hooks attach each cylinder as it
 * is inserted and detach it as it is removed, replaced or cleared. Each such change raises one
 * changed delegate carrying a CylinderChangeType and an index. Handlers join and leave through the
 * internal Add and Remove methods.
 */
namespace EvreRex.iWheel
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;

    public class CylinderCollection : CollectionBase
    {
        /// <summary>
        /// Multicast delegate that stays null until a handler is added; OnCylindersChanged checks
        /// for null before invoking it.
        /// </summary>
        private CylindersChangedEventHandler changedHandler = null;
        private iWheel parent=null ;

        public CylinderCollection(iWheel aParent)
        {
            parent = aParent;
        }
        public CylinderCollection(iWheel aParent, int capacity) : base(capacity)
        {
            parent = aParent;
        }

        /// <summary>
        /// Synchronized locks on the collection instance, so adds and removes of handlers are
        /// serialized; OnCylindersChanged reads the field without that lock.
        /// </summary>
        [MethodImpl(MethodImplOptions.Synchronized)]
        internal void AddChangedHandler(CylindersChangedEventHandler handler)
        {
            this.changedHandler += handler;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        internal void RemoveChangedHandler(CylindersChangedEventHandler handler)
        {
            this.changedHandler -= handler;
        }

        public Cylinder this[int index]
        {
            get
            {
                // An out-of-range index returns null; the setter passes the index straight to
                // List, which throws ArgumentOutOfRangeException instead.
                if (index >= 0&&index < List.Count)
                {
                    return (Cylinder)base.List[index];
                }
                return null;
            }
            set
            {
                base.List[index] = value;
            }
        }
        public iWheel Parent
        {
            get { return parent; }
        }
        
        /// <summary>
        /// Going through List runs the OnInsert hooks, so the cylinder is attached and the insert
        /// event raised before the index is returned.
        /// </summary>
        public int Add(Cylinder c)
        {
            return base.List.Add(c);
        }

        public virtual bool Contains(Cylinder c)
        {
            return base.List.Contains(c);
        }

        public virtual int IndexOf(Cylinder c)
        {
            return base.List.IndexOf(c);
        }

        public virtual void Insert(int index, Cylinder c)
        {
            base.List.Insert(index, c);
        }

        public virtual void Remove(Cylinder c)
        {
            base.List.Remove(c);
        }

        protected override void OnClear()
        {
            // OnClear runs while the items are still in the list, so every cylinder is detached
            // before the list empties.
            foreach (Cylinder c in base.List)
            {
                if (c != null)
                {
                    c.Detach();
                }
            }
            base.OnClear();
        }

        protected override void OnClearComplete()
        {
            base.OnClearComplete();
            {
                // Clearing raises one event with index -1 rather than one event per cylinder.
                CylindersChangedEventArgs e = new CylindersChangedEventArgs(CylinderChangeType.AllCylindersRemoved, -1);
                OnCylindersChanged(e);
            }
        }

        /// <summary>
        /// A replaced cylinder is detached and announced as removed, the new one attached and
        /// announced as inserted.
        /// </summary>
        protected override void OnSetComplete(int index, object oldValue, object newValue)
        {
            // Handlers see the removal of the old cylinder before the insertion of the new one at
            // the same index.
            OnRemoveComplete(index, oldValue);
            OnInsertComplete(index, newValue);
            base.OnSetComplete(index, oldValue, newValue);
        }
       
        protected override void OnInsertComplete(int index, object value)
        {
            Cylinder c = value as Cylinder;
            if (c != null)
            {
                c.Attach(this);
                // The reported index comes from IndexOf, the first match, so if c already sits at
                // 0 and is inserted again at 3, the event says 0.
                CylindersChangedEventArgs e = new CylindersChangedEventArgs(CylinderChangeType.CylinderInserted, IndexOf(c));
                OnCylindersChanged(e);
            }
            base.OnInsertComplete(index, value);
        }
        
        protected override void OnRemoveComplete(int index, object value)
        {
            Cylinder c = value as Cylinder;
            if (c != null)
            {
                c.Detach();
                // Removal reports -1, so handlers learn that a cylinder went but not which one.
                CylindersChangedEventArgs e = new CylindersChangedEventArgs(CylinderChangeType.OneCylinderRemoved, -1);
                OnCylindersChanged(e);
            }
            base.OnRemoveComplete(index, value);
        }

        private void OnCylindersChanged(CylindersChangedEventArgs e)
        {
            if (this.changedHandler != null)
            {
                this.changedHandler(this, e);
            }
        }
    }
}
