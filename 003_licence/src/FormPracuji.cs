namespace licence
{
    using System.Drawing;
    using System.ComponentModel;
    using System.Windows.Forms;

    /// <summary>
    /// Without a control box and with equal minimum and maximum sizes, the user cannot close or
    /// resize this window; the caller must close it.
    /// </summary>
    internal class FormPracuji : System.Windows.Forms.Form
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.Container components;

        public FormPracuji()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
        }


        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                // Nothing assigns components, so this check keeps Dispose from throwing.
                if (components != null) 
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }
        
		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.BackgroundImage = (System.Drawing.Image)(new System.Resources.ResourceManager(typeof(FormPracuji)).GetObject("$this.BackgroundImage"));
            this.ClientSize = new System.Drawing.Size(300, 118);
            this.ControlBox = false;
            this.MaximumSize = new System.Drawing.Size(308, 152);
            this.MinimumSize = new System.Drawing.Size(308, 152);
            this.Name = "FormPracuji";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Eddica - oveřuji údaje";
        }
		#endregion
	}
}
