/*
 * Drives a page of tweaker nodes that share one results list. InitializeItems must run before
 * anything else: it wires each node's added, finished and results-shown events, gives each node's
 * check box a setting, and hooks the Check, Run and Back buttons. A run starts from the Run
 * button, StartRun or the run command, and the checked nodes run in order, either inline or on a
 * pool thread; isRunning lets the same button stop the run between nodes. Batches reported by
 * nodes flow into AddItems, which keeps Cache (item key to row) in step with the list. Showing one
 * node's results sets focused, so batches from other nodes are dropped until Back clears it and
 * the list is rebuilt from every node.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Interfaces;
using System.Windows.Forms;
using System.Threading;
using System.Drawing;

public abstract partial class TweakerListPanel<T> : BaseUserControl, IRunable where T : EventArgs, IResultItem
{
   /// <summary>
   /// Only begins a run when none is going; unlike the Run button, it never stops one.
   /// </summary>
   public void StartRun()
   {
      if (!isRunning)
      {
         isRunning = true;
         BeginRun();
      }
   }

   protected void InitializeItems()
   {
      comps = GetNodes();

      btnCheck = GetCheckButton();
      btnRun = GetRunButton();

      int i;
      i = 0;
      foreach (var com in comps)
      {
         // event handlers
         com.AddItemsAddedHandler(new EventHandler<BatchEventArgs<T>>(list_OnItemsAdded));
         com.AddFinishedHandler(new EventHandler(list_OnFinishedRunning));
         com.AddResultsShownHandler(new EventHandler<BatchEventArgs<T>>(list_OnResultsChanged));

         var checkEdit = (TweakCheckEdit)com.GetCheckBox();
         var format = StringLookup.Resolve("", 6);
         var name = GetNodeSettingsName();
         // The index follows the node's position in comps, so the first node gets 0 and the second
         // gets 1; reordering what GetNodes returns changes which stored setting each check box
         // reads.
         checkEdit.Tweaker = new SettingTweaker(string.Format(format, name, i++));
      }

      btnRun.Click += btnRun_Click;
      btnCheck.Click += btnCheck_Click;
      isInitialized = true;
      // globalTasks is still null at this point, so UpdateStatus must skip clearing it.
      UpdateStatus();

      globalTasks = GetResultsList();
      globalTasks.ShowItemToolTips = true;

      // event handlers
      globalTasks.ItemCheck += globalTasks_ItemCheck;
      globalTasks.MouseClick += globalTasks_MouseClick;
      GetBackButton().Click += BackButton_Click;

      CreateRunCommand();
   }

   void CreateRunCommand()
   {
      // Execute toggles a run exactly like the Run button.
      var command = new CommandItem(StringLookup.Resolve("", 0), StringLookup.Resolve("", 6), RunCommand_Execute, RunCommand_CanExecute);
      command.Icon = ImageLoader.GetBitmap(StringLookup.Resolve("", 1));
      runCommand = command;
      base.Commands = new CommandItem[] { runCommand };
   }

   /// <summary>
   /// e.NewValue is used because during ItemCheck the row still reports its old state; the new
   /// state goes straight into the tweaker held in Tag. Any exception, including a failed cast of
   /// Tag, is logged here rather than thrown out of the list's event.
   /// </summary>
   void globalTasks_ItemCheck(object sender, ItemCheckEventArgs e)
   {
      try
      {
         var lvi = globalTasks.Items[e.Index];
         if (lvi != null)
         {
            var tweak = (IBooleanTweaker)lvi.Tag;
            tweak.Value = e.NewValue == CheckState.Checked;
            lvi.ToolTipText = tweak.Value ? StringLookup.Resolve("", 3) : StringLookup.Resolve("", 6);
         }
      }
      catch (Exception ex)
      {
         ErrorLogger.IgnoreException(ex);
      }
   }

   /// <summary>
   /// An empty batch returns at once, which also keeps items.First() from throwing. A batch from
   /// any node other than the focused one is dropped while a node is focused.
   /// </summary>
   protected virtual void AddItems(object sender, T[] items)
   {
      if (items.Length == 0) return;
      try
      {
         var lvis = new ListViewItem[items.Length];

         if (focused == null || focused == sender)
         {
            var first = items.First();

            // The first item decides for the whole batch. Added items get new rows stored under
            // their key, and SetItem replaces a row with the same key. Removed items take their
            // row back out of Cache; an unknown key makes Cache[key] throw, and the catch logs it.
            if (first.IsAdded())
            {
               int i = 0;
               foreach (var entry in items)
               {
                  var item = CreateListItem(entry);
                  var key = GetItemKey(entry);
                  Cache = Cache.SetItem(key, item);
                  lvis[i++] = item;
               }
            }
            else
            {
               var keys = items.Select(p => GetItemKey(p));
               int i = 0;
               foreach (var key in keys)
               {
                  lvis[i++] = Cache[key];
                  Cache = Cache.Remove(key);
               }
            }

            // Rows and Cache are built on the calling thread; only the list changes run on the UI
            // thread.
            MethodInvoker applyView = () =>
            {
               if (items.First().IsAdded())
               {
                  Console.WriteLine(StringLookup.Resolve("", 2), lvis.Length);
                  globalTasks.Items.AddRange(lvis);
                  Console.WriteLine(StringLookup.Resolve("", 5), lvis.Length);
               }
               else
               {
                  Console.WriteLine(StringLookup.Resolve("", 1), lvis.Length);
                  // With 499 rows left, the list is cleared and refilled from Cache.Values; with
                  // 500 or more, it is not touched here.
                  if (Cache.Count < 500)
                  {
                     globalTasks.BeginUpdate();
                     globalTasks.Items.Clear();
                     globalTasks.Items.AddRange(Cache.Values.ToArray());
                     globalTasks.EndUpdate();
                  }
                  Console.WriteLine(StringLookup.Resolve("", 6), lvis.Length);
               }

               UpdateStatus();
               // Lets pending UI messages run between batches.
               Application.DoEvents();
            };

            if (InvokeRequired)
               Invoke(applyView);
            else
               applyView();
         }
      }
      catch (Exception ex)
      {
         ErrorLogger.IgnoreException(ex);
      }
   }

   void list_OnResultsChanged(object sender, BatchEventArgs<T> ev)
   {
      ResetMainLayout_ItemsChanged((TweakerNode<T>)sender, ev.GetBatch());
   }

   void list_OnItemsAdded(object sender, BatchEventArgs<T> ev)
   {
      AddItems(sender, ev.GetBatch());
   }

   /// <summary>
   /// Results-shown events from these calls reach ResetMainLayout_ItemsChanged through the handler
   /// set in InitializeItems.
   /// </summary>
   void btnCheck_Click(object sender, EventArgs e)
   {
      foreach (var com in comps)
         com.ShowResults();
   }

   /// <summary>
   /// Clearing isRunning before StopRun also makes RunNodes break before its next node.
   /// </summary>
   void btnRun_Click(object sender, EventArgs e)
   {
      if (isRunning)
      {
         // Stop
         isRunning = false;
         StopRun();
         return;
      }

      // Start
      isRunning = true;
      BeginRun();
   }

   /// <summary>
   /// May be raised on a worker thread, so it re-enters itself on the UI thread before reading node
   /// state and changing buttons.
   /// </summary>
   void list_OnFinishedRunning(object sender, EventArgs e)
   {
      if (InvokeRequired)
      {
         Invoke(new MethodInvoker(() => list_OnFinishedRunning(sender, e)));
         return;
      }

      OnNodeFinished();
   }

   /// <summary>
   /// The Check button is enabled only when the nodes together have found something: counts of 0
   /// and 3 sum to 3 and enable it. ItemsUpdated is static, so its handlers hear from every page,
   /// with a null sender.
   /// </summary>
   void UpdateStatus()
   {
      int i = comps.Sum(p => p.FoundCount());
      btnCheck.Text = StringLookup.Resolve("", 3);
      btnCheck.Enabled = i > 0;

      if (i == 0 && globalTasks != null) // required, due to sequence problems
         globalTasks.Items.Clear();

      if (ItemsUpdated != null) ItemsUpdated(null, EventArgs.Empty);
   }

   bool IsAnyChecked()
   {
      return comps.Any(p => ((TweakCheckEdit)p.GetCheckBox()).Checked);
   }

   /// <summary>
   /// Last-run times and run counts are recorded only when some node is checked, but OnStarted is
   /// raised either way, even if nothing runs.
   /// </summary>
   protected virtual void BeginRun()
   {
      if (IsAnyChecked())
      {
         foreach (var path in GetLastRunSettings())
         {
            SettingsStore.SetValue<DateTime>(path, DateTime.Now);
            ActivityTracker.CountRun(path);
         }

         btnRun.Text = StringLookup.Resolve("", 5);

         if (RunsInline())
            RunNodes(null);
         else
            ThreadPool.QueueUserWorkItem(RunNodes);
      }

      OnStarted();
   }

   void RunNodes(object state)
   {
      // Check boxes are locked while the pool thread loops, because each pass reads Checked again.
      if (!RunsInline())
      {
         OnUiThread(() =>
         {
            foreach (var com in comps)
               com.GetCheckBox().Enabled = false;
         });
      }

      // Every checked node is marked before the first one runs; OnNodeFinished ends the run only
      // when no node reports IsRunning.
      foreach (var com in comps)
      {
         if (((TweakCheckEdit)com.GetCheckBox()).Checked)
            com.SetRunning(true);
      }

      foreach (var com in comps)
      {
         // A stop takes effect between nodes; a node already running is halted by StopRun's Stop
         // calls.
         if (!isRunning)
            break; // aborted

         if (((TweakCheckEdit)com.GetCheckBox()).Checked)
            com.Run(RunsInline());
      }

      if (!RunsInline())
      {
         OnUiThread(() =>
         {
            foreach (var com in comps)
               com.GetCheckBox().Enabled = true;
         });
      }

      // Runs whether the loop completed or broke off.
      OnUiThread(UpdateStatus);
   }

   // The nodes run on a pool thread unless RunsInline(): the page's controls change on the thread that made them.
   void OnUiThread(MethodInvoker action)
   {
      if (InvokeRequired)
         Invoke(action);
      else
         action();
   }

   void OnNodeFinished()
   {
      // The run ends only when the last running node has finished.
      if (comps.Any(p => p.IsRunning()))
         return;

      isRunning = false;
      ResetButtons();
      OnStopped();
   }

   void ResetButtons()
   {
      btnRun.Text = StringLookup.Resolve("", 0);

      foreach (var com in comps)
         com.GetCheckBox().Enabled = true;
   }

   /// <summary>
   /// Stops every node, not only checked ones, then restores the buttons and raises Stopped.
   /// </summary>
   void StopRun()
   {
      foreach (var com in comps)
         com.Stop();

      ResetButtons();
      UpdateStatus();
      OnStopped();
   }

   /// <summary>
   /// Started is raised before the command switches caption and icon; OnStopped does the reverse
   /// order.
   /// </summary>
   protected virtual void OnStarted()
   {
      if (Started != null)
         Started(this, EventArgs.Empty);

      runCommand.Caption = StringLookup.Resolve("", 7);
      runCommand.Icon = ImageLoader.GetBitmap(StringLookup.Resolve("", 6));
      runCommand.RaiseChanged();
   }

   protected virtual void OnStopped()
   {
      runCommand.Caption = StringLookup.Resolve("", 2);
      runCommand.Icon = ImageLoader.GetBitmap(StringLookup.Resolve("", 7));
      runCommand.RaiseChanged();

      if (Stopped != null)
         Stopped(this, EventArgs.Empty);
   }

   protected override void Dispose(bool disposing)
   {
      // StopRun needs comps and the buttons, which exist only after InitializeItems.
      if (disposing && isInitialized)
         StopRun();

      base.Dispose(disposing);
   }

   void BackButton_Click(object sender, EventArgs e)
   {
      // Nothing to rebuild when every node's results are already shown.
      if (focused == null) return;

      focused = null;
      RebuildItems();
   }

   /// <summary>
   /// Cache is cleared together with the list so keys stay in step with the rows shown.
   /// </summary>
   protected void RebuildItems()
   {
      globalTasks.SuspendLayout();

      globalTasks.Items.Clear();
      Cache = Cache.Clear();

      if (focused == null)
      {
         foreach (var lvis in comps.Select(p =>
            ToListViewItems(p.Found.Keys.ToArray())))

            globalTasks.Items.AddRange(lvis);

      }
      else
      {
         var lvis = ToListViewItems(focused.Found.Keys);
         globalTasks.Items.AddRange(lvis);
      }

      globalTasks.ResumeLayout();
   }

   ListViewItem[] ToListViewItems(IEnumerable<T> es)
   {
      var items = new List<ListViewItem>();

      foreach (var entity in es)
      {
         var item = CreateListItem(entity);
         // Add throws on a key already present, so keys must be unique across everything shown at
         // once.
         Cache = Cache.Add(GetItemKey(entity), item);
         items.Add(item);
      }

      return items.ToArray();
   }

   void ResetMainLayout_ItemsChanged(TweakerNode<T> comp, T[] items)
   {
      // A repeat from the focused node is ignored; any other node replaces the list with its own
      // batch.
      if (focused == comp)
         return; // skip, already selected

      globalTasks.BeginUpdate();
      globalTasks.Items.Clear();
      Cache = Cache.Clear();
      focused = comp;

      var lvis = ToListViewItems(items);
      globalTasks.Items.AddRange(lvis);

      globalTasks.EndUpdate();
   }

   void globalTasks_MouseClick(object sender, MouseEventArgs ev)
   {
      // The context menu belongs to the first selected row and opens at the click point; with no
      // selection nothing happens.
      if (ev.Button == MouseButtons.Right)
      {
         if (globalTasks.SelectedItems.Count == 0)
            return;

         var lvi = globalTasks.SelectedItems[0];
         var entry = (T)lvi.Tag;
         entry.GetContextMenu().Show(globalTasks, new Point(ev.X, ev.Y));
      }
   }

   void RunCommand_Execute()
   {
      btnRun_Click(this, EventArgs.Empty);
   }

   bool RunCommand_CanExecute()
   {
      return true; // the command starts a run and stops it
   }
}
