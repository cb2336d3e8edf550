// Licence-server stand-in: a small HTTP server on 127.0.0.1 at the port given as the argument.
// It answers every POST with "false": the licence request (so every licence is refused) and
// WebServer.accesInternet's test request alike. The program keeps its own server URL and reaches
// this stand-in through a proxy setting, http_proxy=http://127.0.0.1:PORT, which Mono's
// WebClient follows; the request then arrives here with the full URL in its request line.
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;

namespace LicenceServer
{
	public class Program
	{
		public static void Main(string[] args)
		{
			TcpListener listener=new TcpListener(IPAddress.Loopback,Convert.ToInt32(args[0]));
			listener.Start();
			while(true)
			{
				using(TcpClient client=listener.AcceptTcpClient())
				{
					try
					{
						Answer(client.GetStream());
					}
					catch(IOException)
					{
						// the client went away; wait for the next one
					}
				}
			}
		}

		private static void Answer(NetworkStream stream)
		{
			StreamReader reader=new StreamReader(stream,Encoding.ASCII);
			int length=0;
			bool expectContinue=false;
			string line;
			while((line=reader.ReadLine())!=null && line.Length>0)
			{
				if(line.StartsWith("Content-Length:",StringComparison.OrdinalIgnoreCase))
				{
					length=Convert.ToInt32(line.Substring(15).Trim());
				}
				if(line.StartsWith("Expect:",StringComparison.OrdinalIgnoreCase))
				{
					expectContinue=true;
				}
			}
			if(expectContinue)
			{
				Write(stream,"HTTP/1.1 100 Continue\r\n\r\n");
			}
			// The form data is read to the end before answering, so closing does not reset the
			// connection.
			char[] body=new char[length];
			for(int read=0;read<length;)
			{
				int n=reader.Read(body,read,length-read);
				if(n==0)
				{
					break;
				}
				read+=n;
			}
			Write(stream,"HTTP/1.1 200 OK\r\nContent-Type: text/plain\r\nContent-Length: 5\r\nConnection: close\r\n\r\nfalse");
		}

		private static void Write(NetworkStream stream,string text)
		{
			byte[] data=Encoding.ASCII.GetBytes(text);
			stream.Write(data,0,data.Length);
		}
	}
}
