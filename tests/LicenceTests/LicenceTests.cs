using System;
using System.Collections;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;
using licence;

namespace LicenceTests
{
	// Before the first test: the registry in a temporary folder (Mono reads MONO_REGISTRY_PATH at
	// the first registry access) and the licence-server stand-in on loopback, reached through a
	// proxy as the program reaches it with http_proxy.
	public class Setup : IDisposable
	{
		/// <summary>
		/// Each run gets its own folder, named by a GUID with no hyphens, so runs share no registry
		/// state; Dispose deletes it.
		/// </summary>
		string registry = Path.Combine(Path.GetTempPath(), "licence-tests-" + Guid.NewGuid().ToString("N"));

		public Setup()
		{
			Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", registry);
			TcpListener free = new TcpListener(IPAddress.Loopback, 0);
			free.Start();
			int port = ((IPEndPoint)free.LocalEndpoint).Port;
			free.Stop();
			Thread server = new Thread(() => LicenceServer.Program.Main(new string[] { port.ToString() }));
			server.IsBackground = true;
			server.Start();
			while (true)
			{
				try { new TcpClient("127.0.0.1", port).Close(); break; }
				catch (SocketException) { Thread.Sleep(20); }
			}
			WebRequest.DefaultWebProxy = new WebProxy("http://127.0.0.1:" + port);
		}

		public void Dispose()
		{
			Directory.Delete(registry, true);
		}
	}

	public class LicenceTests : IClassFixture<Setup>, IDisposable
	{
		/// <summary>
		/// Passes VerificationInputLc: nine characters, each a digit or a lowercase letter.
		/// </summary>
		const string Number = "a1b2c3d4e";
		// FormUvod's Visual Basic literal, with its doubled backslashes.
		Licence licence = new Licence("http://www.publisher.example/licence/internet.php", "SOFTWARE\\\\RENNELOR\\\\Kniha Angličtina Holmes_1");

		public LicenceTests(Setup setup)
		{
			// With false, a missing key throws nothing. This clears registrations and trial counts
			// so that each test starts empty.
			Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\\RENNELOR", false);
			Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\\Bramezo", false);
		}

		public void Dispose()
		{
			// Disposing a form removes it from OpenForms, so the loop runs over a copy.
			foreach (Form form in new ArrayList(Application.OpenForms))
				form.Dispose();
		}

		[Fact]
		public void FirstStartCountsOneLaunch()
		{
			// With no stored value the count starts at 1, and 1 <= 15 is allowed.
			Assert.True(licence.verificationRun("PC1HAKC"));
			// FormUvod reads this back and shows 15 - 1 = 14 launches left.
			using (RegistryKey key = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Bramezo"))
				Assert.Equal("1", key.GetValue("PC1HAKC"));
		}

		[Fact]
		public void SixteenthStartIsRefused()
		{
			// Launches 1 to 15 pass. The 16th stores 16, which is above 15.
			for (int i = 1; i <= 15; i++)
				Assert.True(licence.verificationRun("PC1HAKC"));
			Assert.False(licence.verificationRun("PC1HAKC"));
		}

		[Fact]
		public void OnlineRegistrationIsRefused()
		{
			Form wizard = OpenWizard("Jan Novák", Number);
			Assert.True(Find<RadioButton>(wizard, "registraceOnLine").Checked);
			Assert.StartsWith("Registrace přes Internet se nezdařila", ClickForMessage(wizard, "buttonDalsi"));
			// registeringUserFirst writes neither value when the answer is false.
			using (RegistryKey key = Registry.LocalMachine.OpenSubKey("SOFTWARE\\RENNELOR\\Kniha Angličtina Holmes_1"))
				Assert.Null(key.GetValue("ActivityKey"));
		}

		[Fact]
		public void PhoneRegistrationShowsKeysAndIsRefused()
		{
			Form telefon = OpenPhonePage();
			Assert.Equal(licence.returnHWKey(), Find<Label>(telefon, "hardverovyKlic").Text);
			Assert.Equal(Number, Find<Label>(telefon, "LicencniCislo").Text);
			Find<TextBox>(telefon, "AktivacniCislo").Text = "k2m4n6p8q0";
			Assert.Equal("Registrace se nezdařila", ClickForMessage(telefon, "buttonRegistrovat"));
		}

		[Fact]
		public void EmptyNameAndBadNumberShowErrors()
		{
			Form wizard = OpenWizard("", "A1-B2");
			Find<Button>(wizard, "buttonDalsi").PerformClick();
			// errorProvider is private and is read through reflection. "A1-B2" fails the pattern
			// because of its uppercase letters, its hyphen and its five characters.
			ErrorProvider errors = (ErrorProvider)wizard.GetType().GetField("errorProvider", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(wizard);
			Assert.Equal("Prosím vložte jméno", errors.GetError(Find<TextBox>(wizard, "jmenoUzivatele")));
			Assert.Equal("Licenční číslo není ve správném formátu", errors.GetError(Find<TextBox>(wizard, "LicencniCislo")));
		}

		// The refusing server answers "false"; a stored activation key "false" must not match it.
		[Fact]
		public void StoredKeysAndRefusingServerAreNotRegistered()
		{
			using (RegistryKey key = Registry.LocalMachine.CreateSubKey("SOFTWARE\\RENNELOR\\Kniha Angličtina Holmes_1"))
			{
				key.SetValue("LicenceKey", Number);
				// registeringUser returns false on a "false" answer before comparing, so this
				// stored "false" never matches.
				key.SetValue("ActivityKey", "false");
			}
			Assert.False(licence.registeringUser());
		}

		[Fact]
		public void NumberOfAnotherProductIsRefused()
		{
			// verificationProducts reports a duplicate when two product keys under the path hold
			// one number.
			using (RegistryKey key = Registry.LocalMachine.CreateSubKey("SOFTWARE\\RENNELOR\\Jiný produkt"))
				key.SetValue("LicenceKey", Number);
			Form telefon = OpenPhonePage();
			Assert.StartsWith("Na tomto počítači již je pod tímto licenčním", ClickForMessage(telefon, "buttonRegistrovat"));
		}

		Form OpenWizard(string name, string number)
		{
			FormUvodni uvodni = new FormUvodni(licence);
			uvodni.Show();
			Find<Button>(uvodni, "buttonDalsi").PerformClick();
			// OpenForms is indexed by the form's Name.
			Form wizard = Application.OpenForms["FormZpusobRegistrace"];
			Find<TextBox>(wizard, "jmenoUzivatele").Text = name;
			Find<TextBox>(wizard, "LicencniCislo").Text = number;
			return wizard;
		}

		Form OpenPhonePage()
		{
			Form wizard = OpenWizard("Jan Novák", Number);
			Find<RadioButton>(wizard, "registraceTelefon").Checked = true;
			Find<Button>(wizard, "buttonDalsi").PerformClick();
			return Application.OpenForms["FormTelefon"];
		}

		static T Find<T>(Form form, string name) where T : Control
		{
			// Searches nested containers. A missing control makes [0] throw, which fails the test.
			return (T)form.Controls.Find(name, true)[0];
		}

		// Clicks the button and closes the message box that the click opens; gives its text.
		static string ClickForMessage(Form form, string button)
		{
			string text = null;
			// PerformClick blocks while the message box is open. This Windows Forms timer ticks on
			// the UI thread inside the box's modal loop, so it can find and close the box.
			System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
			timer.Interval = 50;
			timer.Tick += delegate
			{
				foreach (Form open in Application.OpenForms)
					if (open.GetType().Name == "MessageBoxForm")
					{
						text = (string)open.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(open);
						open.Close();
						break;
					}
			};
			timer.Start();
			Find<Button>(form, button).PerformClick();
			timer.Dispose();
			// Stays null if the click opened no message box.
			return text;
		}
	}
}
