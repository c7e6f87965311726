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

   public string RunableName => Appearance;

   // The hooks a page fills in: its nodes, the name their check boxes' settings are keyed by, the Check and
   // Run buttons, whether the nodes run on the calling thread, the settings that keep the last-run time,
   // the results list, the Back button, and an item's key and row.
   protected abstract List<TweakerNode<T>> GetNodes();
   protected abstract string GetNodeSettingsName();
   protected abstract Control GetCheckButton();
   protected abstract Control GetRunButton();
   protected abstract bool RunsInline();
   protected abstract IEnumerable<string> GetLastRunSettings();
   protected abstract ListView GetResultsList();
   protected abstract Control GetBackButton();
   protected abstract string GetItemKey(T item);
   protected abstract ListViewItem CreateListItem(T item);
}
