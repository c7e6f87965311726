using System;
using System.Collections.Generic;
using System.Collections.Immutable;
using System.Windows.Forms;

public abstract partial class TweakerListPanel<T> where T : EventArgs, IResultItem
{
   public event EventHandler Started;

   public event EventHandler Stopped;

   public static event EventHandler ItemsUpdated;

   bool isRunning = false;
   bool isInitialized = false;

   List<TweakerNode<T>> comps;

   Control btnCheck;
   Control btnRun;
   ListView globalTasks;
   TweakerNode<T> focused;
   CommandItem runCommand;
   IImmutableDictionary<string, ListViewItem> Cache;

   protected TweakerListPanel()
   {
      Cache = ImmutableDictionary<string, ListViewItem>.Empty;
   }
}
