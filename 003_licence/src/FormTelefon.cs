/*
 * Window for registering a product by telephone. It shows the Licence object's hardware key and
 * the licence number passed in, and takes the activation number the operator gives. Registering
 * first stores both numbers in the registry through Registr. It then checks a fixed product path,
 * and only after that asks the Licence object to register the user. Back opens the
 * registration-method window.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace licence
{
	internal class FormTelefon : System.Windows.Forms.Form
	{
		private System.ComponentModel.Container components;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Label hardverovyKlic;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.TextBox AktivacniCislo;
		private System.Windows.Forms.Button buttonZpet;
		private System.Windows.Forms.Button buttonStorno;
		private System.Windows.Forms.Button buttonRegistrovat;
		private Licence aktualniLic;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Label LicencniCislo;
		private System.Windows.Forms.Label label3;
		private string LicenceKey="";
		public FormTelefon(Licence licence, string LicCislo)
		{
			// A null licence is rejected before any controls are built.
			if(licence==null)
			{
				throw new Exception("Nenastavil jsi adresu serveru nebo program pro ktery to pouzivas");
			}
			LicenceKey = LicCislo;
			aktualniLic = licence;
			InitializeComponent();
		}
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}
		private void InitializeComponent()
		{
			this.label1 = new System.Windows.Forms.Label();
			this.hardverovyKlic = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.AktivacniCislo = new System.Windows.Forms.TextBox();
			this.buttonZpet = new System.Windows.Forms.Button();
			this.buttonStorno = new System.Windows.Forms.Button();
			this.buttonRegistrovat = new System.Windows.Forms.Button();
			this.LicencniCislo = new System.Windows.Forms.Label();
			this.label4 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.Font = new System.Drawing.Font("Times New Roman", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.label1.Location = new System.Drawing.Point(24, 24);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(528, 144);
			this.label1.TabIndex = 0;
			this.label1.Text = "Telefonickou registraci můžete provést v pracovních dnech od 8:00 do 16:00 na tel" +
				"efonním čísle +420 555 000 000. Při tomto způsobu registrace zadejte prosím oveř" +
				"átorovi licenční číslo a registrační číslo produktu. Operátor Vám obratem sdělí " +
				"Vaše aktivační číslo, které prosím dopište do určeného místa na této obrazovce. " +
				" Poté klikněte na tlačítko registrovat čimž bude Váš produkt zaregistrován a pl" +
				"ně funkční v souladu s licenčními podmínkami. V případě že produkt budete instal" +
				"ovat znova bude nutné provést novou registraci. ";
			// 
			// hardverovyKlic
			// 
			this.hardverovyKlic.Font = new System.Drawing.Font("Tahoma", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.hardverovyKlic.ForeColor = System.Drawing.Color.Firebrick;
			this.hardverovyKlic.Location = new System.Drawing.Point(384, 216);
			this.hardverovyKlic.Name = "hardverovyKlic";
			this.hardverovyKlic.Size = new System.Drawing.Size(184, 40);
			this.hardverovyKlic.TabIndex = 1;
			this.hardverovyKlic.Text = "Hqek4ly";
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(384, 176);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(116, 25);
			this.label2.TabIndex = 2;
			this.label2.Text = "Registrační číslo";
			// 
			// AktivacniCislo
			// 
			this.AktivacniCislo.Font = new System.Drawing.Font("Tahoma", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.AktivacniCislo.ForeColor = System.Drawing.Color.Firebrick;
			this.AktivacniCislo.Location = new System.Drawing.Point(200, 288);
			this.AktivacniCislo.Name = "AktivacniCislo";
			this.AktivacniCislo.Size = new System.Drawing.Size(200, 36);
			this.AktivacniCislo.TabIndex = 0;
			this.AktivacniCislo.Text = "";
			// 
			// buttonZpet
			// 
			this.buttonZpet.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonZpet.Location = new System.Drawing.Point(400, 368);
			this.buttonZpet.Name = "buttonZpet";
			this.buttonZpet.TabIndex = 2;
			this.buttonZpet.Text = "Zpět";
			this.buttonZpet.Click += new System.EventHandler(this.buttonZpet_Click);
			// 
			// buttonStorno
			// 
			this.buttonStorno.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonStorno.Location = new System.Drawing.Point(304, 368);
			this.buttonStorno.Name = "buttonStorno";
			this.buttonStorno.TabIndex = 3;
			this.buttonStorno.Text = "Storno";
			this.buttonStorno.Click += new System.EventHandler(this.buttonStorno_Click);
			// 
			// buttonRegistrovat
			// 
			this.buttonRegistrovat.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonRegistrovat.Location = new System.Drawing.Point(496, 368);
			this.buttonRegistrovat.Name = "buttonRegistrovat";
			this.buttonRegistrovat.TabIndex = 1;
			this.buttonRegistrovat.Text = "Registrovat";
			this.buttonRegistrovat.Click += new System.EventHandler(this.buttonRegistrovat_Click);
			// 
			// LicencniCislo
			// 
			this.LicencniCislo.Font = new System.Drawing.Font("Tahoma", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.LicencniCislo.ForeColor = System.Drawing.Color.Firebrick;
			this.LicencniCislo.Location = new System.Drawing.Point(24, 216);
			this.LicencniCislo.Name = "LicencniCislo";
			this.LicencniCislo.Size = new System.Drawing.Size(184, 40);
			this.LicencniCislo.TabIndex = 4;
			this.LicencniCislo.Text = "Licence";
			// 
			// label4
			// 
			this.label4.Location = new System.Drawing.Point(24, 176);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(116, 25);
			this.label4.TabIndex = 5;
			this.label4.Text = "Licenční číslo";
			// 
			// label3
			// 
			this.label3.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.label3.Location = new System.Drawing.Point(24, 288);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(160, 32);
			this.label3.TabIndex = 6;
			this.label3.Text = "Zadejte aktivační číslo, které získate od operátora";
			// 
			// FormTelefon
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(584, 406);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.LicencniCislo);
			this.Controls.Add(this.buttonZpet);
			this.Controls.Add(this.buttonStorno);
			this.Controls.Add(this.buttonRegistrovat);
			this.Controls.Add(this.AktivacniCislo);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.hardverovyKlic);
			this.Controls.Add(this.label1);
			this.Name = "FormTelefon";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Rennelor - registrace produktu";
			this.Load += new System.EventHandler(this.FormTelefon_Load);
			this.ResumeLayout(false);

		}
		private void FormTelefon_Load(object sender, System.EventArgs e)
		{
			getHardwareKey();
			// This replaces the designer placeholder texts of both labels.
			LicencniCislo.Text=LicenceKey;
		}

		private void getHardwareKey()
		{
			hardverovyKlic.Text=aktualniLic.returnHWKey().ToString();
		}

		private void buttonStorno_Click(object sender, System.EventArgs e)
		{
			this.Dispose();
		}

		private void buttonZpet_Click(object sender, System.EventArgs e)
		{
			FormZpusobRegistrace formZaR = new FormZpusobRegistrace(aktualniLic);
			formZaR.Show();
			this.Dispose();
		}

		private void buttonRegistrovat_Click(object sender, System.EventArgs e)
		{
			// Both keys are written before the product check, so they stay stored even when that
			// check ends the registration.
			Registr.writeToReg(AktivacniCislo.Text.Trim(),"ActivityKey",aktualniLic.getPathRegistry);
			Registr.writeToReg(LicencniCislo.Text.Trim(),"LicenceKey",aktualniLic.getPathRegistry);
			if(Registr.verificationProducts("SOFTWARE\\RENNELOR\\"))
			{
				MessageBox.Show("Na tomto počítači již je pod tímto licenčním číslem registrován jiný program");
				return;
			}
			if(aktualniLic.registeringUser()==true)
			{
				MessageBox.Show("Registrace proběhla v pořádku. Vypněte a opětovně spustě program pro dokončení registrace.");
				this.Dispose();
			}
			else
			{
				MessageBox.Show("Registrace se nezdařila");
			}
		}
	}
}
