/*
 * Shows a dialog that asks for a registration key and checks it with Registration.CheckRPN against
 * the expression given to the constructor. Submit closes with DialogResult.OK on a match and
 * otherwise shows the error label. Cancel closes with DialogResult.Cancel.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.WindowsCE.Forms;
using InTheHand;

namespace InTheHand.Windows.Forms
{
	public class RegistrationForm : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Button btnCancel;
		private System.Windows.Forms.Button btnSubmit;
		private System.Windows.Forms.TextBox txtKey;
		private System.Windows.Forms.Label lblKey;
		private System.Windows.Forms.PictureBox picHeader;
		private System.Windows.Forms.MainMenu mnuRegistration;
		private System.Windows.Forms.Label lblError;
		private InputPanel sipInput;
		private System.Drawing.Image imgHeader;
		private byte[] m_bytes;
		private string m_substring;
		private bool m_success;

		public RegistrationForm(byte[] RPN)
		{
			InitializeComponent();
			m_bytes = RPN;
			// GetCallingAssembly here names the assembly that constructed the form.
			m_substring = System.Reflection.Assembly.GetCallingAssembly().FullName;
			m_success = false;
			// The header bitmap comes from a resource embedded in this library. Setting
			// HeaderImage also puts it in picHeader, so this must follow InitializeComponent.
			HeaderImage = new Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("InTheHand.reghead.gif"));
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing)
		{
			base.Dispose( disposing );
		}
		#region Windows Form Designer generated code

		private void InitializeComponent()
		{
			this.picHeader = new System.Windows.Forms.PictureBox();
			this.btnCancel = new System.Windows.Forms.Button();
			this.btnSubmit = new System.Windows.Forms.Button();
			this.txtKey = new System.Windows.Forms.TextBox();
			this.lblKey = new System.Windows.Forms.Label();
			this.mnuRegistration = new System.Windows.Forms.MainMenu();
			this.lblError = new System.Windows.Forms.Label();
			this.sipInput = new Microsoft.WindowsCE.Forms.InputPanel();
			// 
			// picHeader
			// 
			this.picHeader.Size = new System.Drawing.Size(240, 63);
			// 
			// btnCancel
			// 
			this.btnCancel.Location = new System.Drawing.Point(152, 160);
			this.btnCancel.Text = "Cancel";
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// btnSubmit
			// 
			this.btnSubmit.Location = new System.Drawing.Point(72, 160);
			this.btnSubmit.Text = "Submit";
			this.btnSubmit.Click += new System.EventHandler(this.btnSubmit_Click);
			// 
			// txtKey
			// 
			this.txtKey.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular);
			this.txtKey.Location = new System.Drawing.Point(32, 104);
			this.txtKey.Size = new System.Drawing.Size(136, 22);
			this.txtKey.Text = "";
			// 
			// lblKey
			// 
			this.lblKey.Location = new System.Drawing.Point(32, 72);
			this.lblKey.Size = new System.Drawing.Size(200, 20);
			this.lblKey.Text = "Enter your registration key:";
			// 
			// lblError
			// 
			this.lblError.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0);
			this.lblError.Location = new System.Drawing.Point(32, 128);
			this.lblError.Size = new System.Drawing.Size(136, 20);
			this.lblError.Text = "Entered key is invalid";
			this.lblError.Visible = false;
			// 
			// RegistrationForm
			// 
			this.BackColor = System.Drawing.SystemColors.Window;
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.ClientSize = new System.Drawing.Size(240, 291);
			this.ControlBox = false;
			this.Controls.Add(this.lblError);
			this.Controls.Add(this.lblKey);
			this.Controls.Add(this.txtKey);
			this.Controls.Add(this.btnSubmit);
			this.Controls.Add(this.btnCancel);
			this.Controls.Add(this.picHeader);
			this.MaximizeBox = false;
			this.Menu = this.mnuRegistration;
			this.MinimizeBox = false;
			this.Text = "Registration";
			this.Resize += new System.EventHandler(this.RegistrationForm_Resize);
		}
		#endregion

		private void btnCancel_Click(object sender, System.EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
			this.Close();
		}

		private void btnSubmit_Click(object sender, System.EventArgs e)
		{
			// Each press rereads the owner name and reruns the whole check.
			m_success = Registration.CheckRPN(m_substring, m_bytes,Key);
			if (m_success)
			{
				DialogResult = DialogResult.OK;
				this.Close();
			}
			else lblError.Visible = true;
		}

		private void Registration_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			sipInput.Enabled = false;
		}

		private void Registration_Load(object sender, System.EventArgs e)
		{
			txtKey.Focus();
			sipInput.Enabled = true;
		}

		private void RegistrationForm_Resize(object sender, System.EventArgs e)
		{
			// Keeps the header at the form's full width and a fixed height of 63.
			picHeader.Bounds = new Rectangle(0,0,this.Width,63);
		}

		public System.Drawing.Image HeaderImage 
		{
			get { return imgHeader; }
			set 
			{ 
				imgHeader = value;
				picHeader.Image = imgHeader; 
			}
		}

		public string KeyPrompt 
		{
			get { return lblKey.Text; }
			set { lblKey.Text = value; }
		}

		public string Key 
		{
			get
			{
				// Any exception while reading the text box gives an empty string, which never
				// equals a five-digit code.
				try 
				{
					return txtKey.Text;
				}
				catch 
				{
					return (string.Empty);
				}
			}
		}

		/// <summary>
		/// False until a Submit succeeds; Cancel leaves it false.
		/// </summary>
		public bool IsRegistered
		{
			get { return m_success; }
		}
	}
}
