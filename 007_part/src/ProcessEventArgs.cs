using System;
using Alvatix.UIComponents.Utils.ProcessManagement;

// What ProcessTracker's ProcessStarted and ProcessStopped carry: the process that came or went.
public class ProcessEventArgs : EventArgs
{
	public ProcessInfo Process { get; set; }
}
