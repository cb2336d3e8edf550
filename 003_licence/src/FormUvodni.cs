/*
 * Shows the welcome page of the product registration wizard and passes the licence it was given on
 * to the next page: Storno disposes this form, and Další opens FormZpusobRegistrace with the same
 * licence.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace licence
{
	/// <summary>
	/// First page of the registration wizard. Další goes on to FormZpusobRegistrace with the same
	/// licence.
	/// </summary>
	public class FormUvodni : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Button buttonStorno;
		private System.Windows.Forms.Button buttonDalsi;
		private Licence aktualniLic;

		public FormUvodni(Licence licence)
		{
			aktualniLic=licence;
			InitializeComponent();
		}
		private void InitializeComponent()
		{
			this.label1 = new System.Windows.Forms.Label();
			this.buttonStorno = new System.Windows.Forms.Button();
			this.buttonDalsi = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.Font = new System.Drawing.Font("Times New Roman", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(238)));
			this.label1.Location = new System.Drawing.Point(24, 24);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(528, 144);
			this.label1.TabIndex = 0;
			this.label1.Text = "Vítejte v průvodci registrací produktu. Registrace Vám zpřístupní produkt bez om" +
				"ezení počtu spuštění. Budete potřebovat licenční číslo produktu. Registraci můž" +
				"ete provést přes Internet, nebo telefonicky u našeho operátora. Pro pokračování" +
				" klikněte na tlačítko \"Další\".";
			// 
			// buttonStorno
			// 
			this.buttonStorno.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonStorno.Location = new System.Drawing.Point(304, 376);
			this.buttonStorno.Name = "buttonStorno";
			this.buttonStorno.TabIndex = 2;
			this.buttonStorno.Text = "Storno";
			this.buttonStorno.Click += new System.EventHandler(this.buttonStorno_Click);
			// 
			// buttonDalsi
			// 
			this.buttonDalsi.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonDalsi.Location = new System.Drawing.Point(496, 376);
			this.buttonDalsi.Name = "buttonDalsi";
			this.buttonDalsi.TabIndex = 1;
			this.buttonDalsi.Text = "Další";
			this.buttonDalsi.Click += new System.EventHandler(this.buttonDalsi_Click);
			// 
			// FormUvodni
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(584, 406);
			this.Controls.Add(this.buttonDalsi);
			this.Controls.Add(this.buttonStorno);
			this.Controls.Add(this.label1);
			this.Name = "FormUvodni";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Rennelor - registrace produktu";
			this.ResumeLayout(false);

		}

		private void buttonStorno_Click(object sender, System.EventArgs e)
		{
			this.Dispose();
		}

		private void buttonDalsi_Click(object sender, System.EventArgs e)
		{
			FormZpusobRegistrace formZaR = new FormZpusobRegistrace(aktualniLic);
			formZaR.Show();
			// The next page is created and shown before this one is disposed, and it holds its own
			// reference to the licence.
			this.Dispose();
		}
	}
}
