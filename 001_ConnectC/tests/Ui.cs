using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace Connect_C.Tests
{
	/// <summary>
	/// Drives a window as a user does: clicks menu items by their captions, closes each message box
	/// that a click opens and keeps its text. Each test starts the printer in a fresh folder.
	/// </summary>
	public abstract class Ui : IDisposable
	{
		protected readonly string Pasta = Path.Combine(Path.GetTempPath(), "ecf-" + Guid.NewGuid().ToString("N"));
		readonly string antes = Directory.GetCurrentDirectory();

		protected Ui()
		{
			Directory.CreateDirectory(Pasta);
			Directory.SetCurrentDirectory(Pasta);
		}

		public virtual void Dispose()
		{
			Directory.SetCurrentDirectory(antes);
		}

		/// <summary>The texts of the message boxes that the action opened, in order.</summary>
		public static List<string> Boxes(Action acao)
		{
			var textos = new List<string>();
			var timer = new Timer { Interval = 20 };
			timer.Tick += (s, e) =>
			{
				foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
				{
					FieldInfo texto = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
					if (texto == null) continue;
					textos.Add((string)texto.GetValue(f));
					f.Close();
				}
			};
			timer.Start();
			try { acao(); }
			finally { timer.Stop(); timer.Dispose(); }
			return textos;
		}

		public static ToolStripMenuItem Item(Form janela, params string[] legendas)
		{
			ToolStripItemCollection itens = janela.MainMenuStrip.Items;
			ToolStripMenuItem item = null;
			foreach (string legenda in legendas)
			{
				// "Legenda#2" is the second item of that caption in its menu.
				string[] partes = legenda.Split('#');
				int n = partes.Length > 1 ? int.Parse(partes[1]) - 1 : 0;
				item = itens.OfType<ToolStripMenuItem>().Where(i => i.Text == partes[0]).ElementAt(n);
				itens = item.DropDownItems;
			}
			return item;
		}

		/// <summary>Clicks the item at the caption path and returns the boxes it opened.</summary>
		public static List<string> Click(Form janela, params string[] legendas)
		{
			ToolStripMenuItem item = Item(janela, legendas);
			return Boxes(() => item.PerformClick());
		}

		protected string Fita => File.ReadAllText(Path.Combine(Pasta, "FITA.TXT"));
	}
}
