using System;

internal class EntryEventArgs : EventArgs
{
    private ModuleEntry tool;

    public ModuleEntry Tool
    {
        get
        {
            return this.tool;
        }
        set
        {
            this.tool = value;
        }
    }
}
