// WMI stand-in: WMI does not exist here, so these classes take the place of WMI's generated
// ROOT.CIMV2.Win32 classes for Hardware.getHardwareKey. They read their values from this machine's
// files; a value that cannot be read gives no instance, and Hardware then keeps its default digits.
using System;
using System.IO;

namespace ROOT.CIMV2.Win32
{
	internal class Bios
	{
		public string Caption { get; private set; }

		// The BIOS version from the firmware tables (/sys/class/dmi/id/bios_version).
		public static Bios[] GetInstances()
		{
			if(!File.Exists("/sys/class/dmi/id/bios_version"))
			{
				return new Bios[0];
			}
			Bios bios=new Bios();
			bios.Caption=File.ReadAllText("/sys/class/dmi/id/bios_version").Trim();
			return new Bios[] {bios};
		}
	}

	internal class OperatingSystem
	{
		public DateTime InstallDate { get; private set; }

		// The system is taken as installed when /etc/machine-id was written (in UTC, so the time
		// zone does not change the key).
		public static OperatingSystem[] GetInstances()
		{
			if(!File.Exists("/etc/machine-id"))
			{
				return new OperatingSystem[0];
			}
			OperatingSystem os=new OperatingSystem();
			os.InstallDate=File.GetLastWriteTimeUtc("/etc/machine-id");
			return new OperatingSystem[] {os};
		}
	}

	internal class WindowsProductActivation
	{
		public string ProductID { get; private set; }

		// The installation's identifier, /etc/machine-id.
		public static WindowsProductActivation[] GetInstances()
		{
			if(!File.Exists("/etc/machine-id"))
			{
				return new WindowsProductActivation[0];
			}
			WindowsProductActivation activation=new WindowsProductActivation();
			activation.ProductID=File.ReadAllText("/etc/machine-id").Trim();
			return new WindowsProductActivation[] {activation};
		}
	}
}
