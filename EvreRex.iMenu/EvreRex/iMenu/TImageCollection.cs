/*
 * Keeps an ordered list of TImage items on top of CollectionBase and funnels their PropertyChanged
 * events into its own event. Add and Insert go through List, whose OnInsertComplete hook
 * subscribes to the new item and announces the change; removal runs the matching OnRemoveComplete
 * hook. Removing an item through this class's Remove, RemoveAt or Clear disposes it, as does
 * replacing it through the indexer. Item events reach subscribers with the item as sender, and
 * structural changes with the collection as sender.
 */
namespace EvreRex.iMenu
{
    public class TImageCollection : System.Collections.CollectionBase, System.ComponentModel.INotifyPropertyChanged
    {
        private System.ComponentModel.PropertyChangedEventHandler propertyChanged;
        public TImageCollection()
        {
        }
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                propertyChanged = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Combine(propertyChanged, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                propertyChanged = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Remove(propertyChanged, value);
            }
        }
        protected virtual void OnPropertyChanged(System.ComponentModel.PropertyChangedEventArgs e)
        {
            if (propertyChanged != null)
            {
                propertyChanged(this, e);
            }
        }
        public int Add(TImage value)
        {
            return List.Add(value);
        }
        public int IndexOf(TImage value)
        {
            return List.IndexOf(value);
        }
        public void Insert(int index, TImage value)
        {
            List.Insert(index, value);
        }
        /// <summary>
        /// The item is disposed before List.Remove runs, so OnRemoveComplete then unhooks an item
        /// that is already disposed.
        /// </summary>
        public void Remove(TImage value)
        {
            if (value != null)
            {
                value.Dispose();
            }
            List.Remove(value);
        }
        /// <summary>
        /// Goes through the indexer, so an out-of-range index throws ArgumentOutOfRangeException
        /// before anything is disposed.
        /// </summary>
        public void RemoveAt(int index)
        {
            Remove(this[index]);
        }
        /// <summary>
        /// Hides CollectionBase.Clear and removes the items one at a time from the end, which keeps
        /// the remaining indices valid, disposes each item and raises one notification per item. A
        /// call through a CollectionBase or IList reference reaches OnClear instead, which unhooks
        /// the items without disposing them.
        /// </summary>
        public void Clear()
        {
            for (int i = List.Count - 1; i >= 0; i--)
            {
                RemoveAt(i);
            }
        }
        public bool Contains(TImage value)
        {
            return List.Contains(value);
        }
        /// <summary>
        /// Both accessors accept only 0 to Count - 1 and throw ArgumentOutOfRangeException
        /// otherwise.
        /// </summary>
        public TImage this[int index]
        {
            get
            {
                if (index >= 0 && index < List.Count)
                {
                    return (TImage)List[index];
                }
                throw new System.ArgumentOutOfRangeException();
            }
            set
            {
                if (index >= 0 && index < List.Count)
                {
                    TImage old = (TImage)List[index];
                    // Replacing an item does not pass through OnInsertComplete or
                    // OnRemoveComplete, so the setter moves the subscription itself.
                    List[index] = value;
                    // Storing the same instance again changes nothing, which keeps a stored item
                    // from being disposed. Otherwise the old item is unhooked and disposed and the
                    // new one is hooked; no collection-level notification is raised.
                    if (old != value)
                    {
                        if (old != null)
                        {
                            old.PropertyChanged -= new System.ComponentModel.PropertyChangedEventHandler(OnItemPropertyChanged);
                            old.Dispose();
                        }
                        if (value != null)
                        {
                            value.PropertyChanged += new System.ComponentModel.PropertyChangedEventHandler(OnItemPropertyChanged);
                        }
                    }
                    return;
                }
                throw new System.ArgumentOutOfRangeException();
            }
        }
        /// <summary>
        /// CollectionBase.Clear calls this before it empties the list: every item is unhooked, then
        /// one notification is raised with the collection as sender, while the items are still in
        /// the list.
        /// </summary>
        protected override void OnClear()
        {
            foreach (TImage image in base.List)
            {
                if (image != null)
                {
                    image.PropertyChanged -= new System.ComponentModel.PropertyChangedEventHandler(OnItemPropertyChanged);
                }
            }
            base.OnClear();
            {
                System.ComponentModel.PropertyChangedEventArgs args = new System.ComponentModel.PropertyChangedEventArgs(StringTable.jr(657347948));
                OnItemPropertyChanged(this, args);
            }
        }
        /// <summary>
        /// Runs after Add or Insert has stored the value: it subscribes to the item and announces
        /// the change with the collection as sender; a value that is not a TImage skips both steps.
        /// </summary>
        protected override void OnInsertComplete(int index, object value)
        {
            TImage image = value as TImage;
            if (image != null)
            {
                image.PropertyChanged += new System.ComponentModel.PropertyChangedEventHandler(OnItemPropertyChanged);
                System.ComponentModel.PropertyChangedEventArgs args = new System.ComponentModel.PropertyChangedEventArgs(StringTable.jr(657347966));
                OnItemPropertyChanged(this, args);
            }
            base.OnInsertComplete(index, value);
        }
        /// <summary>
        /// Mirror of OnInsertComplete, using the same string-table key for removal as for
        /// insertion.
        /// </summary>
        protected override void OnRemoveComplete(int index, object value)
        {
            TImage image = value as TImage;
            if (image != null)
            {
                image.PropertyChanged -= new System.ComponentModel.PropertyChangedEventHandler(OnItemPropertyChanged);
                System.ComponentModel.PropertyChangedEventArgs args = new System.ComponentModel.PropertyChangedEventArgs(StringTable.jr(657347966));
                OnItemPropertyChanged(this, args);
            }
            base.OnRemoveComplete(index, value);
        }
        /// <summary>
        /// Passes the sender through unchanged, which is how item events carry the TImage and
        /// structural events carry the collection; OnPropertyChanged is not on this path.
        /// </summary>
        private void OnItemPropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs args)
        {
            if (propertyChanged != null)
            {
                propertyChanged(sender, args);
            }
        }
    }
}
