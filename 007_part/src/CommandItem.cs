/*
 * Describes one user command with its caption, hint, icon, action and an availability test. Run
 * invokes the action if one is set and then always raises Changed, so that listeners can refresh.
 */
using System;
using System.Drawing;

public class CommandItem
{

    public CommandItem(string caption, string hint, Action action, Func<bool> canExecute)
    {
        Caption = caption;
        Hint = hint;
        ExecuteAction = action;
        this.canExecute = canExecute;
        // New items start active.
        IsActive = true;
    }

    public event EventHandler Changed;

    public void Run()
    {
        if (ExecuteAction != null) ExecuteAction();
        RaiseChanged();
    }

    public void RaiseChanged()
    {
        if (Changed != null) Changed(this, System.EventArgs.Empty);
    }

    public string Caption { get; set; }
    public string Hint { get; set; }
    public Image Icon { get; set; }
    public bool IsActive { get; set; }
    public Action ExecuteAction { get; set; }
    private readonly Func<bool> canExecute;

    /// <summary>
    /// Calls the predicate supplied to the constructor each time it is read.
    /// </summary>
    public bool CanExecute => canExecute();
}
