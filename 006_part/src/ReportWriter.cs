using System;
using System.Collections.Generic;

internal class ReportWriter
{
  private static void Print()
  {
    using (HardwareMonitor monitor = new HardwareMonitor())
    {
      Console.WriteLine("Get status of WSL");
      Snapshot snapshot = monitor.TakeSnapshot();
      foreach (Device device in snapshot.Devices)
      {
        Console.WriteLine();
        Console.WriteLine("Distribution: {0:s} ({1:s})", device.Name, device.Index);
        foreach (Row row in device.Rows)
          Console.WriteLine("  WSL version: {0:g} Default: {1:g} VHD Size: {2:g}GB VHD Location: {3:s}", row.Index, row.DeviceIndex, row.Current, row.Name);
      }
      Console.WriteLine("===============================================");
      foreach (ItemInfo info in snapshot.ItemInfos)
      {
        List<string> itemPaths = new List<string>();
        foreach (Item item in info.Parts)
          itemPaths.Add(item.Clock.ToString());
        Console.WriteLine("Kernel modules: {0:s}", info.Width);
        Console.WriteLine("       -> Kernel Modules paths {0:s}", string.Join(",", itemPaths.ToArray()));
        Console.WriteLine("       -> Image size {0:g}", info.Frames.Length);
        Console.WriteLine("       -> Version: {0:s}", info.Description);
        Console.WriteLine("       -> PackageInFullName: {0:s}", info.Scale);
        Console.WriteLine("       -> Name: {0:s}", info.Cost);
        Console.WriteLine("       -> IsResource: {0:s}", info.Level);
        Console.WriteLine("Path: {0:s}", info.FlagName);
        Console.WriteLine("       -> Kernel: {0:s}", info.IsHidden);
        Console.WriteLine("               -> isWSL1: {0}", info.IsLocked);
        Console.WriteLine("               -> isWSL2: {0}", info.Flags);
        Console.WriteLine("               -> isDefault: {0}", string.Join(",", info.Aliases));
        Console.WriteLine("               -> isDefaultExp: {0}", info.Host);
        Console.WriteLine("               -> SKU: {0:s}", info.Duration);
        Console.WriteLine("               -> KernelPath: {0:s}", info.Rank);
        Console.WriteLine("       -> GUID: {0:s}", info.Label);
        Console.WriteLine("       -> Utils: {0:s}", info.Icon);
        Console.WriteLine("       -> LogFiles: {0:s}", info.Height);
        Console.WriteLine("       -> KernelCmdline: {0:s}", info.Summary);
        Console.WriteLine("       -> VhdFileName: {0:s}", info.Tag);
        Console.WriteLine("ble" + info.Slot);
        Console.WriteLine("       -> NTEvents" + info.Phase);
        Console.WriteLine("               -> Count" + info.Offset);
        Console.WriteLine("       -> CrashDumps: {0:s}", info.Weight);
        Console.WriteLine("       -> Driver: {0:s}", info.Category);
        Console.WriteLine("       -> WSL Docker Desktop Net IFACES: {0:s}", info.Index);
        Console.WriteLine("       -> WSL Task Manager Id: {0:s}", info.IsVisible);
        Console.WriteLine("       -> WSL Task Manager Version: {0:s}", info.IsActive);
      }
    }
  }
}
