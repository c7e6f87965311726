/*
 * Event arguments carrying a device index and its HddInfo, both settable after construction, with
 * no other state.
 */
using System;
using System.Windows.Forms;


public class HddEventArgs : EventArgs
{
    private int deviceIndex;

    private HDDObserver.Implementation.HddInfo hddInfo;

    public int Index
    {
        get { return deviceIndex; }
        set { deviceIndex = value; }
    }

    public HDDObserver.Implementation.HddInfo Info
    {
        get { return hddInfo; }
        set { hddInfo = value; }
    }
}
