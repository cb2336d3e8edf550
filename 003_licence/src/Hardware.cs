/*
 * Builds a machine key from WMI data. It takes digits from hashes of the BIOS caption, the OS
 * install date and the Windows product ID, adds a fixed middle segment, and converts the result
 * with Conversion.Conversion10To60.
 */
using System;
using System.Management;        // kvuli hardware classes, "addreference dll" pro namespace a ROOT.CIMV2 pro class

namespace licence
{
	internal  class Hardware
	{
		public Hardware()
		{
		}

		public string getHardwareKey()
		{
			string bios="45";
			string serial="251";
			string prodId="94";
			string instal="64";

			string _return="ldb3el1";

			foreach(ROOT.CIMV2.Win32.Bios p in ROOT.CIMV2.Win32.Bios.GetInstances())
			{
				if (!(p == null)) 
				{
					int hash = p.Caption.GetHashCode();
					// Substring(1,3) skips the first character, so a hash of -123456 gives 123 and
					// a hash of 123456 gives 234.
					bios= hash.ToString().Substring(1,3);
					break;
				}
			}

			foreach(ROOT.CIMV2.Win32.OperatingSystem  p in  ROOT.CIMV2.Win32.OperatingSystem.GetInstances())
			{
				if (!(p == null)) 
				{
					DateTime dateValue=p.InstallDate;
					int hash = dateValue.GetHashCode();
					instal= hash.ToString().Substring(1,3);

					break;
				}
			}
			// Product activation data may be missing, and any failure here keeps the default
			// prodId.
			try
			{
				// toto nemusi byt nastaveno !!!
				foreach(ROOT.CIMV2.Win32.WindowsProductActivation p in  ROOT.CIMV2.Win32.WindowsProductActivation.GetInstances())
				{
					if (!(p == null)) 
					{
						prodId=p.ProductID.GetHashCode().ToString().Substring(1,2);
						break;
					}
				}
			}
			catch(Exception ex)
			{
				string spoti=ex.Message;
			}
		
			// Example: 123, 251, 456 and 78 join to 12325145678, an 11-digit value that fits in
			// Int64.
			string allHex=bios.ToString()+serial.ToString()+instal.ToString()+prodId.ToString();
			long hexNumber=Convert.ToInt64(allHex); 
			_return=Conversion.Conversion10To60(hexNumber);

			return _return;
		}


	}
}
