/*
 * Keeps an ordered list of Tool objects and raises PropertyChanged for inserts, removals, clears
 * and changes inside any tool. Each inserted tool's own PropertyChanged is subscribed. Removal,
 * clearing and indexer replacement detach and dispose the old tool. Property names come from
 * iMenu::StringTable.jr. Also declares layout and drawing enums, and WinCESettings, which forwards
 * two static rendering switches.
 */
extern alias iMenu;
using System;
using System.Collections;
using System.ComponentModel;
using System.Reflection;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using A = System.Reflection.MethodAttributes;
using U = System.Runtime.InteropServices.UnmanagedType;
using Window = System.Windows.Forms.Control;

namespace EvreRex.ToolBar
{
  public enum Border
  {
    Top   = 0,
    Left   = 1,
    Bottom = 2,
    Right  = 3
  };

  public enum FillDirection 
  {
    LeftToRight = 0,
    TopToBottom = 1
  }

  public enum GradientFillDirection
  {
    TopToBottom  = 0,
    LeftToRight  = 1
  } 

  public enum SmoothingMode
  {
    SmoothingModeAntiAlias = 4,
    SmoothingModeDefault   = 0,
    SmoothingModeHighQuality = 2,
    SmoothingModeHighSpeed = 1,
    SmoothingModeInvalid   = -1,
    SmoothingModeNone      = 3
  }

  public class ToolCollection : CollectionBase, INotifyPropertyChanged
  {
    public ToolCollection()
    {
    }

    #region methods
    public int Add(Tool value)
    {
      // Goes through CollectionBase, which calls OnInsertComplete, so the new tool is subscribed
      // and a notification is raised; the new index is returned.
      return List.Add(value);
    }

    protected override void OnInsertComplete(int index, object value)
    {
      base.OnInsertComplete(index, value);
      this[index].PropertyChanged += new PropertyChangedEventHandler(OnToolPropertyChanged);
      this.OnPropertyChanged(new PropertyChangedEventArgs(iMenu::StringTable.jr(657347348)));
    }

    protected override void OnRemoveComplete(int index, object value)
    {
      base.OnRemoveComplete(index, value);
      this.OnPropertyChanged(new PropertyChangedEventArgs(iMenu::StringTable.jr(657347430)));
    }

    private void OnToolPropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      this.OnPropertyChanged(new PropertyChangedEventArgs(iMenu::StringTable.jr(657347447))); 
    }


    public int IndexOf(Tool value)
    {
      return List.IndexOf(value);
    }
    

    public void Insert(int index, Tool value)
    {
      List.Insert(index, value);
    }


    public void Remove(Tool value)
    {
      List.Remove(value);
    }


    /// <summary>
    /// Looks the tool up through the indexer, so a bad index throws ArgumentOutOfRangeException
    /// before anything is removed; the removal then runs OnRemove, which disposes the tool.
    /// </summary>
    public void RemoveAt(int index)
    {
      Remove(this[index]);
    }

    protected override void OnClear()
    {
      // Clear does not call OnRemove per item, so each tool is detached and disposed here before
      // the list is emptied; a single notification follows in OnClearComplete.
      foreach(Tool tool in List)
      {
        tool.PropertyChanged -= new PropertyChangedEventHandler(OnToolPropertyChanged);
        tool.Dispose();
      }
      base.OnClear ();
    }

    protected override void OnClearComplete()
    {
      base.OnClearComplete();
      this.OnPropertyChanged(new PropertyChangedEventArgs(iMenu::StringTable.jr(657347394)));
    }

    /// <summary>
    /// Runs before the item leaves the list. The handler is detached before Dispose, so nothing
    /// raised during disposal is forwarded, and the removed tool is left disposed.
    /// </summary>
    protected override void OnRemove(int index, object value)
    {
      ((Tool)value).PropertyChanged -= new PropertyChangedEventHandler(OnToolPropertyChanged);
      ((Tool)value).Dispose();
      base.OnRemove (index, value);
    }

    public bool Contains(Tool value)
    {
      return List.Contains(value);
    }
    #endregion

    #region indexers
    public Tool this[int index]
    {
      get
      {
        if(index >= 0 && index < List.Count)
          return (Tool)List[index];
        throw new ArgumentOutOfRangeException();
      }
      set 
      {
        // Assignment uses CollectionBase's set path, not insert, so subscription is done here by
        // hand. The old tool is detached and disposed first, and no PropertyChanged is raised for
        // the replacement.
        if(index >= 0 && index < List.Count) 
        {
          ((Tool)List[index]).PropertyChanged -= new PropertyChangedEventHandler(OnToolPropertyChanged);
          ((Tool)List[index]).Dispose();
          List[index] = value;
          value.PropertyChanged += new PropertyChangedEventHandler(OnToolPropertyChanged);
          return;
        }
        throw new ArgumentOutOfRangeException();
      }
    }
    #endregion

    #region  PropertyChanged event
    /// <summary>
    /// Synchronized makes the add and remove accessors lock on this instance.
    /// </summary>
    [method: MethodImpl(MethodImplOptions.Synchronized)]
    public event PropertyChangedEventHandler PropertyChanged;

    protected virtual void OnPropertyChanged(PropertyChangedEventArgs e)
    {
      if (this.PropertyChanged != null)
        this.PropertyChanged(this, e);
    }
    #endregion
  }

  public class WinCESettings
  {
    public WinCESettings()
    {
    }

    /// <summary>
    /// Reads and writes a static on ToolBar, so the setting is shared by every toolbar rather than
    /// held by this object.
    /// </summary>
    public static bool UseManagedGradient
    {
      get { return EvreRex.ToolBar.ToolBar.UseManagedGradient; }
      set { EvreRex.ToolBar.ToolBar.UseManagedGradient = value; }
    }

    public static bool DisableGdiPlus
    {
      get { return ShapeRenderer.forceManaged; }
      set { ShapeRenderer.forceManaged = value; }
    }
  } // class WinCESettings
} // namespace EvreRex.ToolBar
