/*
 * A wizard step where the user enters a user name and licence number and picks Internet or
 * telephone registration. The Licence given to the constructor supplies the registry path, web URL
 * and online registration call used by the handlers. On load the form probes that URL and
 * preselects a method. The Next handler validates input, stores the name, then either registers
 * online or opens FormTelefon. Back and Cancel dispose the form, and Back first reopens
 * FormUvodni.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Drawing2D;

namespace licence
{
	internal class FormZpusobRegistrace : System.Windows.Forms.Form
	{
		private System.Windows.Forms.GroupBox groupBox1;
		private System.ComponentModel.Container components;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.Button buttonStorno;
		private System.Windows.Forms.Button buttonDalsi;
		private System.Windows.Forms.Button buttonZpet;
		private System.Windows.Forms.ErrorProvider errorProvider;
		private System.Windows.Forms.TextBox LicencniCislo;
		private System.Windows.Forms.RadioButton registraceTelefon;
		private System.Windows.Forms.RadioButton registraceOnLine;
		private System.Windows.Forms.GroupBox groupBox3;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.TextBox jmenoUzivatele;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label4;
		private Licence aktualniLic;


		public FormZpusobRegistrace(Licence licence)
		{
			// A null licence is rejected before any controls are created, so the handlers can use
			// aktualniLic without checks.
			if(licence==null)
			{
				throw new Exception("Nenastavil jsi adresu serveru nebo program pro ktery to pouzivas");
			}

			aktualniLic=licence;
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
			base.Dispose( disposing );
		}
		private void InitializeComponent()
		{
			this.LicencniCislo = new System.Windows.Forms.TextBox();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.registraceTelefon = new System.Windows.Forms.RadioButton();
			this.registraceOnLine = new System.Windows.Forms.RadioButton();
			this.label1 = new System.Windows.Forms.Label();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.buttonStorno = new System.Windows.Forms.Button();
			this.buttonDalsi = new System.Windows.Forms.Button();
			this.buttonZpet = new System.Windows.Forms.Button();
			this.errorProvider = new System.Windows.Forms.ErrorProvider();
			this.groupBox3 = new System.Windows.Forms.GroupBox();
			this.label4 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.jmenoUzivatele = new System.Windows.Forms.TextBox();
			this.label2 = new System.Windows.Forms.Label();
			this.groupBox1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.groupBox3.SuspendLayout();
			this.SuspendLayout();
			// 
			// LicencniCislo
			// 
			this.LicencniCislo.Font = new System.Drawing.Font("Tahoma", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.LicencniCislo.ForeColor = System.Drawing.Color.Firebrick;
			this.LicencniCislo.Location = new System.Drawing.Point(232, 32);
			this.LicencniCislo.Name = "LicencniCislo";
			this.LicencniCislo.Size = new System.Drawing.Size(208, 30);
			this.LicencniCislo.TabIndex = 1;
			this.LicencniCislo.Text = "";
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.registraceTelefon);
			this.groupBox1.Controls.Add(this.registraceOnLine);
			this.groupBox1.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.groupBox1.ForeColor = System.Drawing.Color.Firebrick;
			this.groupBox1.Location = new System.Drawing.Point(48, 240);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(480, 93);
			this.groupBox1.TabIndex = 5;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Krok 3 - Vyberte si způsob registrace";
			this.groupBox1.Enter += new System.EventHandler(this.groupBox1_Enter);
			// 
			// registraceTelefon
			// 
			this.registraceTelefon.ForeColor = System.Drawing.SystemColors.ControlText;
			this.registraceTelefon.Location = new System.Drawing.Point(16, 64);
			this.registraceTelefon.Name = "registraceTelefon";
			this.registraceTelefon.TabIndex = 1;
			this.registraceTelefon.Text = "Telefonicky";
			// 
			// registraceOnLine
			// 
			this.registraceOnLine.ForeColor = System.Drawing.SystemColors.ControlText;
			this.registraceOnLine.Location = new System.Drawing.Point(16, 32);
			this.registraceOnLine.Name = "registraceOnLine";
			this.registraceOnLine.TabIndex = 0;
			this.registraceOnLine.Text = "Internet";
			// 
			// label1
			// 
			this.label1.ForeColor = System.Drawing.SystemColors.ControlText;
			this.label1.Location = new System.Drawing.Point(8, 40);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(200, 23);
			this.label1.TabIndex = 2;
			this.label1.Text = "Zadejte licenční číslo produktu";
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.label1);
			this.groupBox2.Controls.Add(this.LicencniCislo);
			this.groupBox2.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.groupBox2.ForeColor = System.Drawing.Color.Firebrick;
			this.groupBox2.Location = new System.Drawing.Point(48, 128);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(480, 93);
			this.groupBox2.TabIndex = 1;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Krok 2";
			this.groupBox2.Enter += new System.EventHandler(this.groupBox2_Enter);
			// 
			// buttonStorno
			// 
			this.buttonStorno.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonStorno.Location = new System.Drawing.Point(304, 376);
			this.buttonStorno.Name = "buttonStorno";
			this.buttonStorno.TabIndex = 4;
			this.buttonStorno.Text = "Storno";
			this.buttonStorno.Click += new System.EventHandler(this.buttonStorno_Click);
			// 
			// buttonDalsi
			// 
			this.buttonDalsi.Enabled = false;
			this.buttonDalsi.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonDalsi.Location = new System.Drawing.Point(496, 376);
			this.buttonDalsi.Name = "buttonDalsi";
			this.buttonDalsi.TabIndex = 2;
			this.buttonDalsi.Text = "Další";
			this.buttonDalsi.Click += new System.EventHandler(this.buttonDalsi_Click);
			// 
			// buttonZpet
			// 
			this.buttonZpet.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonZpet.Location = new System.Drawing.Point(400, 376);
			this.buttonZpet.Name = "buttonZpet";
			this.buttonZpet.TabIndex = 3;
			this.buttonZpet.Text = "Zpět";
			this.buttonZpet.Click += new System.EventHandler(this.buttonZpet_Click);
			// 
			// errorProvider
			// 
			this.errorProvider.ContainerControl = this;
			// 
			// groupBox3
			// 
			this.groupBox3.Controls.Add(this.label4);
			this.groupBox3.Controls.Add(this.label3);
			this.groupBox3.Controls.Add(this.jmenoUzivatele);
			this.groupBox3.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.groupBox3.ForeColor = System.Drawing.Color.Firebrick;
			this.groupBox3.Location = new System.Drawing.Point(48, 16);
			this.groupBox3.Name = "groupBox3";
			this.groupBox3.Size = new System.Drawing.Size(480, 93);
			this.groupBox3.TabIndex = 0;
			this.groupBox3.TabStop = false;
			this.groupBox3.Text = "Krok 1";
			this.groupBox3.Enter += new System.EventHandler(this.groupBox3_Enter);
			// 
			// label4
			// 
			this.label4.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.label4.ForeColor = System.Drawing.SystemColors.ControlText;
			this.label4.Location = new System.Drawing.Point(232, 56);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(208, 23);
			this.label4.TabIndex = 3;
			this.label4.Text = "Zvolte si jakékoliv jméno. ";
			// 
			// label3
			// 
			this.label3.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.label3.ForeColor = System.Drawing.SystemColors.ControlText;
			this.label3.Location = new System.Drawing.Point(8, 32);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(208, 23);
			this.label3.TabIndex = 2;
			this.label3.Text = "Zadejte Vaše uživatelské jméno";
			// 
			// jmenoUzivatele
			// 
			this.jmenoUzivatele.Font = new System.Drawing.Font("Tahoma", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.jmenoUzivatele.ForeColor = System.Drawing.Color.Firebrick;
			this.jmenoUzivatele.Location = new System.Drawing.Point(232, 24);
			this.jmenoUzivatele.Name = "jmenoUzivatele";
			this.jmenoUzivatele.Size = new System.Drawing.Size(208, 30);
			this.jmenoUzivatele.TabIndex = 0;
			this.jmenoUzivatele.Text = "";
			// 
			// label2
			// 
			this.label2.Font = new System.Drawing.Font("Times New Roman", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.label2.Location = new System.Drawing.Point(48, 336);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(400, 37);
			this.label2.TabIndex = 6;
			this.label2.Text = "Pro pokračování v registraci klikněte na tlačítko \"Další\".";
			// 
			// FormZpusobRegistrace
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(584, 406);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.groupBox3);
			this.Controls.Add(this.buttonZpet);
			this.Controls.Add(this.buttonStorno);
			this.Controls.Add(this.buttonDalsi);
			this.Controls.Add(this.groupBox2);
			this.Controls.Add(this.groupBox1);
			this.Name = "FormZpusobRegistrace";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Rennelor - registrace produktu";
			this.Load += new System.EventHandler(this.FormZpusobRegistrace_Load);
			this.groupBox1.ResumeLayout(false);
			this.groupBox2.ResumeLayout(false);
			this.groupBox3.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		private void buttonDalsi_Click(object sender, System.EventArgs e)
		{
			string zprava;

			zprava="Prosím vložte jméno";
			// A name of only spaces counts as empty. The name check and the licence-number check
			// run independently, and each sets or clears its own error marker.
			if(jmenoUzivatele.Text.Trim().Length==0)
			{
				errorProvider.SetError(jmenoUzivatele,zprava);
			}
			else  // jmeno v poradku		
			{
				errorProvider.SetError(jmenoUzivatele,null);	

				// The untrimmed text is stored under the value name UserName at the licence's
				// registry path.
				Registr.writeToReg(jmenoUzivatele.Text,"UserName",aktualniLic.getPathRegistry);
			
			}

			// verify input
			zprava="Licenční číslo není ve správném formátu";
			if(!Licence.VerificationInputLc(LicencniCislo.Text))
			{
				errorProvider.SetError(LicencniCislo,zprava);	
			}
			else  // cislo v formatu OK
			{
				errorProvider.SetError(LicencniCislo,null);	

				if(registraceOnLine.Checked)
				{
					if(aktualniLic.registeringUserFirst(LicencniCislo.Text))
					{
						MessageBox.Show("Registrace proběhla v pořádku. Vypněte a opětovně spustě program pro dokončení registrace.");
						this.Dispose();
					}
					else
					{
						MessageBox.Show("Registrace přes Internet se nezdařila. Vyzkoušejte prosím telefonickou.");
					}
			
					
				}
				else
				{
					FormTelefon frmTelefon= new FormTelefon(aktualniLic,LicencniCislo.Text);
					frmTelefon.Show();
					// The telephone form gets the licence and the typed number, and this form is
					// disposed right after it is shown.
					this.Dispose();
				}
			}
		}

		private void FormZpusobRegistrace_Load(object sender, System.EventArgs e)
		{
			validateInternetConnection();
		}
		private void validateInternetConnection()
		{
			if(! WebServer.accesInternet(aktualniLic.getUrlWeb))
			{
				registraceOnLine.Enabled=false;
				registraceTelefon.Checked=true;
			}
			else
			{
				registraceOnLine.Checked=true;
			}
			// Next starts disabled in the designer and is enabled only here, after the probe has
			// selected a method.
			buttonDalsi.Enabled=true;
			
		}

		private void buttonZpet_Click(object sender, System.EventArgs e)
		{
			FormUvodni frmUvodni= new FormUvodni(aktualniLic);
			frmUvodni.Show();
			this.Dispose();
		}

		private void buttonStorno_Click(object sender, System.EventArgs e)
		{
			this.Dispose();
		}

		private void groupBox3_Enter(object sender, System.EventArgs e)
		{
		
		}

		private void groupBox2_Enter(object sender, System.EventArgs e)
		{
		
		}

		private void groupBox1_Enter(object sender, System.EventArgs e)
		{
		
		}
	}
}
