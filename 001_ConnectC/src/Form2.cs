/*
 * Lets the user type a folder and hands it to ECF_Registry_PathMFD in one click. The constructor
 * builds and places both controls by hand. The button's handler reports any error through
 * Analisa_Retorno_Dll and then closes the window, so each opening serves a single attempt.
 */
using System;
using System.Windows.Forms;

namespace Connect_C
{
	/// <summary>
	/// PathMFD Registry: sets the folder where the printer's files are written.
	/// </summary>
	public class Form2 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.TextBox txtPath;
		private System.Windows.Forms.Button btnGravar;

		public Form2()
		{
			this.txtPath = new System.Windows.Forms.TextBox();
			this.btnGravar = new System.Windows.Forms.Button();
			this.txtPath.Location = new System.Drawing.Point(12, 12);
			this.txtPath.Name = "txtPath";
			this.txtPath.Size = new System.Drawing.Size(268, 20);
			this.btnGravar.Location = new System.Drawing.Point(205, 40);
			this.btnGravar.Name = "btnGravar";
			this.btnGravar.Text = "Gravar";
			this.btnGravar.Click += new System.EventHandler(this.btnGravar_Click);
			this.ClientSize = new System.Drawing.Size(292, 72);
			this.Controls.Add(this.txtPath);
			this.Controls.Add(this.btnGravar);
			this.Name = "Form2";
			this.Text = "PathMFD Registry";
		}

		private void btnGravar_Click(object sender, System.EventArgs e)
		{
			// The text goes as typed, an empty one included.
			int IRetorno = BRASATOR.ECFSWEDA.ECF_Registry_PathMFD(txtPath.Text);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			// The window closes even after a failed call, once its box is dismissed.
			this.Close();
		}
	}
}
