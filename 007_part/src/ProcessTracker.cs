using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Utils;
using System.Threading;
using MoreLinq;
using Alvatix.UIComponents.Utils;
using Alvatix.UIComponents.Utils.ProcessManagement;
using static Alvatix.UIComponents.Utils.UtilsU;

public static class ProcessTracker
{
    public static event EventHandler<ProcessEventArgs> ProcessStarted;
    
    public static event EventHandler<ProcessEventArgs> ProcessStopped;
    
    static Dictionary<long, ProcessInfo> processes = new Dictionary<long, ProcessInfo>();
    
    static readonly ProcessInfo processUnknown = new ProcessInfo
    {
        Id = Guid.Empty,
        pid = -1,
        parrentId = -1,
        hasParent = false,
        name = "",
        ExecutablePath = "",
        Description = "",
        IsPathUnknown = false
    };
    
    static Thread watchDog;
    
    static readonly ManualResetEvent exit = new ManualResetEvent(false);
    
    // The watchdog, a look-up of an unknown pid and a path refresh each replace the map: one at a time.
    static readonly object mapLock = new object();
    
    #region public API 
    
    /// <summary>
    /// Processes should be initialized constantly since processes can appear or disappear at any time.
    /// </summary>
    public static void StartMonitoring()
    {
        exit.Reset();
        watchDog = new Thread(WatchDogRoutine) {IsBackground = true};
        watchDog.Start();
    }
    
    public static void StopMonitoring()
    {
        exit.Set();
        if(watchDog != null)
            watchDog.Join(1000);
    }

    static void WatchDogRoutine()
    {
        try
        {
            do
            {
                ProcessesWatchdogIteration();
            } while (!exit.WaitOne(1000));
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
        }
    }
    
    static void ProcessesWatchdogIteration()
    {
        IEnumerable<ProcessInfo> createdProcesses;
        IEnumerable<ProcessInfo> removedProcesses;
        lock (mapLock)
        {
            var newActualProcessList = GetNewProcessInfo();
            List.Adjust(
                newActualProcessList,
                processes.Values,
                new ProcessIdComparer(), 
                out createdProcesses,
                out removedProcesses);

            if (removedProcesses.Any())
            {
                processes = processes.Values.Except(removedProcesses).ToDictionary(p => p.pid);
            }
            
            if (createdProcesses.Any())
            {
                processes = processes.Values.Concat(createdProcesses).ToDictionary(p => p.pid);
            }
        }
        foreach (var process in removedProcesses)
        {
            OnProcessExit(process);
        }
        
        foreach (var process in createdProcesses)
        {
            OnProcessStart(process);
        }
    }
    
    /// <summary>
    /// Returns processInfo. If process is unknown - empty process info returns.
    /// </summary>
    public static ProcessInfo GetProcessInfo(long pid)
    {
        try
        {
            if(pid == processUnknown.pid)
                return processUnknown;
            ProcessInfo p;
            processes.TryGetValue(pid, out p);
            if (p == null)
            {
                ProcessesWatchdogIteration(); // we will wait newly created processes (in separate thread all be done by timers
                processes.TryGetValue(pid, out p);
            }
            return p ?? processUnknown;
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
            return processUnknown;
        }
    }
    
    /// <summary> В нижних регистрах, универс. слэши и с полным цепочками прокладки. Если процесса нет - пустая сторока
    public static string GetProcessKeyLower(int pid)
    {
        ProcessInfo pi;
        if(processes.TryGetValue(pid, out pi) && !string.IsNullOrEmpty(pi.KeyLower))
            return pi.KeyLower;
        return processUnknown.KeyLower;
    }

    /// <summary> обычный полный путь с двумя точками. Если процесса нет - пустая строка.
    public static string GetExecutablePath(int pid)
    {
        ProcessInfo pi;
        if(processes.TryGetValue(pid, out pi) && !string.IsNullOrEmpty(pi.ExecutablePath))
            return pi.ExecutablePath;
        return processUnknown.ExecutablePath;
    }

    public static bool ContainsProcessName(string name)
    {
        return processes.Values.Any(a => a.name == name);
    }

    public static IEnumerable<ProcessInfo> GetAllProcesses()
    {
        return processes.Values.ToArray();
    }

    /// <summary>
    /// Количество процессов.
    /// </summary>
    public static int GetProcessCount()
    {
        return processes.Count;
    }
    
    /// <summary>
    /// the same GUID mean that process won't be terminated nor paused because it's still the same.
    /// comparing PIDs and names for 2 processes can be faulty if task manager is being used and user kills one
    /// process and initiate new one with same pid
    /// </summary>
    public static Guid GetProcessGuid(long pid)
    {
        ProcessInfo pi;
        if(processes.TryGetValue(pid, out pi))
            return pi.Id;
        return processUnknown.Id;
    }
    #endregion
    
    static void OnProcessExit(ProcessInfo p)
    {
        if (ProcessStopped != null)
            ProcessStopped(null, new ProcessEventArgs() {Process = p});
    }
    
    static void OnProcessStart(ProcessInfo p)
    {
        if(p.IsPathUnknown) // try to refresh path repeatedly
            RefreshUnknownPath(p);
        if (ProcessStarted != null)
            ProcessStarted(null, new ProcessEventArgs() {Process = p});
    }
    
    /// <summary>
    /// refreshes path for unknown kernel processes etc.
    /// </summary>
    static void RefreshUnknownPath(ProcessInfo p)
    {
        ThreadPool.QueueUserWorkItem((o) =>
        {
            try
            {
                for (var i = 0; i < 5; i++)
                {
                    // await 5 seconds (this is for Idle process which start path will not change. While other kernel processes will swap their path to real very quickly.
                    Thread.Sleep(1000);
                    var newP = FindNewPidViaPath(p.pid, p.ExecutablePath);
                    if (newP != null)
                    {
                        p = newP;
                        break;
                    }
                }
                lock (mapLock)
                    if (processes.ContainsKey(p.pid)) // not when it has ended meanwhile
                        processes = processes.Values.Where(a => a.pid != p.pid).Concat(p).ToDictionary(p1 => p1.pid);
            }
            catch(Exception ex)
            {
                ErrorLogger.WriteToEventLog(ex);
            }
        });
    }
    
    static ProcessInfo FindNewPidViaPath(long pid, string path)
    {
        if (pid == processUnknown.pid)
            return null;
        var query = UtilsU.GetProcessInfoByPID(pid);
        if(query.Length == 0)
            return null; // process is closed while we are checking it for path
        if(query[0].ExecutablePath == path)
            return null; // it's the same - nothing to update probably kernel didn't manage to update path yet.
        return query[0];
    }
}

internal class ProcessIdComparer : IComparer<ProcessInfo>
{
    public int Compare(ProcessInfo x, ProcessInfo y)
    {
        if (x.Id == y.Id)
            return 0;
        return -1;
    }
}
