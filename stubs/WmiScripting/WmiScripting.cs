// Stands in for Interaction.GetObject (the Visual Basic run time's COM moniker call, which throws here) as
// ListLoader calls it for WMI's scripting service, and for the late-bound source it gives: asked through its
// default member, it lists this machine's services (the registry's service keys), each of which gives its name.
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Microsoft.Win32;

namespace WmiScripting
{
	public static class Interaction
	{
		public static object GetObject(string PathName = null, string Class = null)
		{
			return new ServiceSource();
		}
	}

	[DefaultMember("Item")]
	public class ServiceSource
	{
		public IEnumerable<ServiceObject> Item(string query)
		{
			using (RegistryKey services = Registry.LocalMachine.OpenSubKey(@"SYSTEM\CurrentControlSet\Services"))
			{
				return services == null ? new ServiceObject[0] : services.GetSubKeyNames().Select(n => new ServiceObject(n)).ToArray();
			}
		}
	}

	[DefaultMember("Name")]
	public class ServiceObject
	{
		public ServiceObject(string name)
		{
			Name = name;
		}

		public string Name { get; }
	}
}
