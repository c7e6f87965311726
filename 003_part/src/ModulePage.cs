using System;
using System.Collections.Generic;
using System.Drawing;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;

internal class ModulePage : RibbonPage
{
    public readonly List<BarItem> Items;
    private static int nextItemId = 39;
    private List<ModuleEntry> entries;

    public ModulePage(string text, params ModuleEntry[] tools)
    {
        this.Items = new List<BarItem>();
        base.Text = text;
        this.Entries = new List<ModuleEntry>();
        this.Entries.AddRange(tools);
        this.CreateTools();
    }

    private void CreateTools()
    {
        foreach (ModuleEntry entry in this.Entries)
        {
            this.CreateTool(entry);
        }
    }

    public void AddTool(ModuleEntry tool)
    {
        this.Entries.Add(tool);
        this.CreateTool(tool);
    }

    private void CreateTool(ModuleEntry tool)
    {
        try
        {
            RibbonPageGroup group = new RibbonPageGroup { ShowCaptionButton = false };
            Groups.Add(group);
            var button = new BarButtonItem {Tag = tool};
            button.ItemClick += this.OnToolClick;
            button.Caption = tool.Caption;
            button.Hint = button.Description = tool.Description.Replace(Environment.NewLine, string.Empty);
            if (tool.ImagePath != null)
            {
                button.LargeGlyph = tool.ImagePath.EndsWith("ico")
                                   ? ResourceImages.GetIcon(tool.ImagePath).ToBitmap()
                                   : ImageLoader.GetBitmap(tool.ImagePath);
            }
            button.LargeWidth = 80;
            button.ButtonStyle = BarButtonStyle.Check;
            button.Appearance.Options.UseForeColor = true;
            button.Appearance.Options.UseBackColor = true;
            if (AppPaths.__n5feceb66ffc86f38d952786c && tool.IsPrimary)
            {
                group.Text = "Extended";
            }
            button.Id = nextItemId++;
            this.Items.Add(button);
            group.ItemLinks.Add(button);
            this.AddCommandItems(tool, group);
        }
        catch (Exception ex)
        {
            ErrorLogger.ShowErrorReport("Exception caught", ex);
        }
    }

    private void AddCommandItems(ModuleEntry tool, RibbonPageGroup group)
    {
        if (tool.Owner.GetContents() != null && tool.Owner.GetContents().Length == 1)
        {
            BaseUserControl content = tool.Owner.GetContents()[0];
            if (content.Commands != null)
            {
                foreach (CommandItem item in content.Commands)
                {
                    var checkItem = new BarCheckItem();
                    if (item != null)
                    {
                        var command = item;
                        checkItem.ItemClick +=
                            delegate { command.Run(); };
                        var refresh = new Action(delegate
                                          {
                                              if (command.IsActive)
                                              {
                                                  checkItem.ButtonStyle = BarButtonStyle.Check;
                                              }
                                              checkItem.Checked = command.IsActive;
                                              checkItem.Caption = command.Caption;
                                              checkItem.Enabled = command.CanExecute;
                                              checkItem.Glyph = command.Icon;
                                              checkItem.Caption = command.Caption;
                                              checkItem.Description = checkItem.Hint = command.Hint;
                                          });
                        refresh();
                        command.Changed += ((s, e) => refresh());
                    }
                    else
                    {
                        checkItem.Enabled = false;
                    }
                    checkItem.Id = nextItemId++;
                    this.Items.Add(checkItem);
                    group.ItemLinks.Add(checkItem);
                }
            }
        }
    }

    public List<ModuleEntry> Entries
    {
        get
        {
            return this.entries;
        }
        private set
        {
            this.entries = value;
        }
    }

    private void OnToolClick(object sender, ItemClickEventArgs args)
    {
        try
        {
            ModuleEntry tool = (ModuleEntry) args.Item.Tag;
            this.RaiseToolSelected(tool);
        }
        catch (Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
    }

    public void RaiseToolSelected(ModuleEntry tool)
    {
        try
        {
            if (this.ToolSelected != null)
            {
                this.ToolSelected(this, new EntryEventArgs {Tool = tool});
            }
        }
        catch (Exception ex)
        {
            if (ex.Message.Contains("the responsibility of the client class"))
            {
                MessageBoxes.c(
                    "Due to technical reasons Settings are not available when accessed through different applications. ReBound will be restarted to take effect.");
                ErrorLogger.WriteToEventLog(ex);
                return;
            }
            ErrorLogger.ReportException(ex);
        }
    }

    public event EventHandler<EntryEventArgs> ToolSelected;
}
