using System;
using System.Text.RegularExpressions;

namespace licence
{
	/// <summary>
	/// Licence of one product: its registration and, until then, the trial of 15 launches.
	/// </summary>
	public class Licence
	{
		private string m_urlWeb;
		private string m_pathRegistry;

		public Licence(string urlWeb,string registryPath)
		{
			m_urlWeb=urlWeb;
			m_pathRegistry=registryPath;
		}

		public string getUrlWeb
		{
			get { return m_urlWeb; }
		}

		public string getPathRegistry
		{
			get { return m_pathRegistry; }
		}

		public string returnHWKey()
		{
			return new Hardware().getHardwareKey();
		}

		/// <summary>
		/// A licence number is nine characters of the code that Conversion writes: digits and
		/// lowercase letters a-z.
		/// </summary>
		public static bool VerificationInputLc(string number)
		{
			return Regex.IsMatch(number,"^[0-9a-z]{9}$");
		}

		/// <summary>
		/// Online registration: the server's answer for the number and this hardware is the
		/// activation key, unless it is false.
		/// </summary>
		public bool registeringUserFirst(string number)
		{
			FormPracuji pracuji=new FormPracuji();
			pracuji.Show();
			pracuji.Refresh();
			string answer=new WebServer(m_urlWeb,m_pathRegistry).getResultFromServer(number,returnHWKey());
			pracuji.Dispose();

			if(answer=="false" || answer=="False")
			{
				return false;
			}
			Registr.writeToReg(number,"LicenceKey",m_pathRegistry);
			Registr.writeToReg(answer,"ActivityKey",m_pathRegistry);
			return true;
		}

		/// <summary>
		/// True only when the server gives, for the stored licence number and this hardware, the
		/// stored activation key. A missing number goes to WebServer as null, which answers
		/// "False" without asking; a false answer never counts, whatever was stored.
		/// </summary>
		public bool registeringUser()
		{
			string number=Registr.readFromReg("LicenceKey",m_pathRegistry);
			string activityKey=Registr.readFromReg("ActivityKey",m_pathRegistry);
			if(activityKey==null)
			{
				number=null;
			}
			string answer=new WebServer(m_urlWeb,m_pathRegistry).getResultFromServer(number,returnHWKey());

			if(answer=="false" || answer=="False")
			{
				return false;
			}
			return answer==activityKey;
		}

		/// <summary>
		/// The trial: counts this launch under HKLM\SOFTWARE\Bramezo, value name, as a string
		/// (FormUvod reads it back), and allows launches 1 to 15.
		/// </summary>
		public bool verificationRun(string name)
		{
			string stored=Registr.readFromReg(name,"SOFTWARE\\Bramezo");
			int count=1;
			if(stored!=null)
			{
				count=Convert.ToInt32(stored)+1;
			}
			Registr.writeToReg(count.ToString(),name,"SOFTWARE\\Bramezo");
			return count<=15;
		}
	}
}
