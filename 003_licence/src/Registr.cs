using System;
using System.Collections;
using Microsoft.Win32;

namespace licence
{
	/// <summary>
	/// Values under HKEY_LOCAL_MACHINE. Each key is closed at once; Close saves what was written,
	/// so a later open of the same key, by any spelling of its path, reads it back.
	/// </summary>
	internal class Registr
	{
		public static void writeToReg(string value,string name,string keyPath)
		{
			RegistryKey key=Registry.LocalMachine.CreateSubKey(keyPath);
			key.SetValue(name,value);
			key.Close();
		}

		// null when the key or the value is missing
		public static string readFromReg(string name,string keyPath)
		{
			RegistryKey key=Registry.LocalMachine.OpenSubKey(keyPath);
			if(key==null)
			{
				return null;
			}
			string value=(string)key.GetValue(name);
			key.Close();
			return value;
		}

		/// <summary>
		/// Only the parent path comes in, so the product being registered is not known here. Its
		/// licence number is already written under its own key, so another product holds the same
		/// number exactly when two product keys under the path hold one number.
		/// </summary>
		public static bool verificationProducts(string path)
		{
			RegistryKey products=Registry.LocalMachine.OpenSubKey(path);
			if(products==null)
			{
				return false;
			}
			string[] names=products.GetSubKeyNames();
			products.Close();

			ArrayList numbers=new ArrayList();
			foreach(string product in names)
			{
				string number=readFromReg("LicenceKey",path+product);
				if(number==null)
				{
					continue;
				}
				if(numbers.Contains(number))
				{
					return true;
				}
				numbers.Add(number);
			}
			return false;
		}
	}
}
