using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace Connect_C.Tests
{
	public class Form1Tests : Ui
	{
		readonly Form1 janela = new Form1();

		public Form1Tests() { janela.Show(); }

		public override void Dispose()
		{
			janela.Close();
			base.Dispose();
		}

		string Mensagem => janela.Controls["lblMensagem"].Text;

		[Fact]
		public void C1_Start_OpensTheWindowWithMenusImageAndIcon()
		{
			Form aberta = null;
			string[] menus = null;
			var timer = new Timer { Interval = 50 };
			timer.Tick += (s, e) =>
			{
				aberta = Application.OpenForms.OfType<Form1>().LastOrDefault(f => f != janela);
				menus = aberta?.MainMenuStrip.Items.Cast<ToolStripItem>().Select(i => i.Text).ToArray();
				Assert.NotNull(aberta?.BackgroundImage);
				Assert.NotNull(aberta.Icon);
				aberta.Close();
			};
			timer.Start();
			typeof(Form1).Assembly.EntryPoint.Invoke(null, new object[0]);
			timer.Stop();
			Assert.Equal("Connect-C", aberta.Text);
			Assert.Contains("&Cupom Fiscal", menus);
			Assert.Contains("Funções de TEF", menus);
		}

		[Fact]
		public void C12_Status_ShowsTheIdentity()
		{
			Assert.Empty(Click(janela, "&Status Impressora", "Numero Serie"));
			Assert.Equal("SW0612000000042", Mensagem);
			Assert.Equal(new[] { "Impressora Térmica" }, Click(janela, "&Status Impressora", "Verifica Tipo ECF"));
		}
	}
}
