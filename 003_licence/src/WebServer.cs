using System;
using System.Text;
using System.Collections.Specialized;
using System.Net;

namespace licence
{
	internal class WebServer
	{
		// private member
		private	string m_webServer;
		private	string m_pathRegistry;

		/// <summary>
		/// Inter net Server for getting le key
		/// </summary>
		public WebServer(string webServer,string RegistryPathApplication)
		{
			// internet server name, where is a script to send and get le_key
			if(webServer!=null)
			{
				m_webServer=webServer; // => letter to le key
			}
			else
			{
				throw new Exception("Nenastavil jsi adresu serveru");
			}


			// application registry path 
			if(RegistryPathApplication!=null)
			{
				m_pathRegistry=RegistryPathApplication;
			}
			else
			{
				throw new Exception("Nenastavil jsi cestu do registru");
			}

		}

		// Internet get LicenceKey
		public  string getResultFromServer(string lcKey,string hwKey)
		{
			// Missing keys give "False" from bool.ToString, while a failed request gives "false",
			// so callers comparing the text must accept both cases.
			if(lcKey==null || hwKey==null)
			{
				return false.ToString();
			}

			WebClient wc= new WebClient();

		

			System.Collections.Specialized.NameValueCollection lv= new System.Collections.Specialized.NameValueCollection();

			lv.Add("lc",lcKey);
			lv.Add("hw",hwKey);
			lv.Add("pw1","SERVICE_USER_PLACEHOLDER");
			lv.Add("pw2","SERVICE_PASSWORD_PLACEHOLDER");
			try
			{
				System.Byte[] data=wc.UploadValues(m_webServer,"POST",lv);
				string ret=Encoding.ASCII.GetString(data).ToString();
				// The reply is cut to at most 12 characters, so a 20-character reply keeps only
				// its first 12.
				if(ret.Length>12)
				{
					ret=ret.Substring(0,12);
				}
				return ret;
			}
			catch (Exception ex)
			{
				System.Windows.Forms.MessageBox.Show(ex.ToString());
			}

			return "false";

		}

		/// <summary>
		/// Verify internet access
		/// </summary>
		public static bool accesInternet(string webServer)
		{
		
			// je spojeni ?
			WebClient wc= new WebClient();

			NameValueCollection lv= new NameValueCollection();

			lv.Add("test","test");

			try
			{
				// Any exception from the test POST counts as no access. The reply content is not
				// checked.
				System.Byte[] data=wc.UploadValues(webServer,"POST",lv);
				string  ret=Encoding.ASCII.GetString(data).ToString();
			}
			catch (System.Exception )
			{
				return false;
			}

			return true;
		}



	}
}
