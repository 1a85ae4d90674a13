/*
 * Exercises Form1 end to end by clicking its menu items by caption and checking what comes back.
 * The checks cover the message texts Click returns, the text of lblMensagem, the text in Fita and
 * files under Pasta. xUnit builds a new instance per test, so the constructor shows a fresh Form1
 * and Dispose closes it. Most sale tests call Programa first, because selling needs programmed
 * rates. Message lists are compared whole, so one extra or missing box fails a test. Counters and
 * totals are traced from the documents issued earlier in the same test.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace Connect_C.Tests
{
	public class Form1Tests : Ui
	{
		/// <summary>
		/// Captions keep their '&amp;' mnemonic prefix as written, since they are matched as text.
		/// </summary>
		const string CF = "&Cupom Fiscal", Leituras = "&Leituras", Status = "&Status Impressora", Param = "&Parametrização ECF";
		const string Retorno = "&Retorno Impressora", NaoFiscal = "&Comprovantes Não Fiscal", TEF = "Funções de TEF";
		/// <summary>
		/// Estado and Invalido are the texts Analisa_Retorno_Dll shows for -1 and -2, so asserting
		/// either one asserts that return code.
		/// </summary>
		const string Estado = "Erro de execução: o comando não é permitido no estado atual da impressora.";
		const string Invalido = "Parâmetro inválido.";
		/// <summary>
		/// Analisa_Retorno_ECF ends each line with AppendLine, so a one-bit status message is its
		/// text plus N.
		/// </summary>
		static readonly string N = Environment.NewLine;

		/// <summary>
		/// Each test gets its own window because xUnit creates the class anew for every test.
		/// </summary>
		readonly Form1 janela = new Form1();

		public Form1Tests() { janela.Show(); }

		public override void Dispose()
		{
			// C2 closes the window itself, and a shown form is disposed when closed. The check
			// keeps a second Close off a disposed form, which would throw ObjectDisposedException.
			if (!janela.IsDisposed) janela.Close();
			base.Dispose();
		}

		/// <summary>
		/// Many items write their result into this label instead of a box, so tests read it right
		/// after the click.
		/// </summary>
		string Mensagem => janela.Controls["lblMensagem"].Text;
		TextBox Texto => (TextBox)janela.Controls["txtTextoNaoFiscal"];
		/// <summary>
		/// Forwards to the base overload with this test's window as the target.
		/// </summary>
		string[] Click(params string[] legendas) => Click(janela, legendas).ToArray();
		string Arquivo(string nome) => File.ReadAllText(Path.Combine(Pasta, nome));
		/// <summary>
		/// Reads the current clock, so date assertions compare against the day the test runs.
		/// </summary>
		static string Hoje(string formato) => DateTime.Now.ToString(formato);
		/// <summary>
		/// Formats a payment line with the form left-aligned in 16 characters, one space, and the
		/// value right-aligned in 14. For example, Linha("Dinheiro", "5,00") gives Dinheiro, eight
		/// spaces, one space, ten spaces, then 5,00: 31 characters.
		/// </summary>
		static string Linha(string forma, string valor) => $"{forma,-16} {valor,14}";

		/// <summary>Rates and payment forms, through Connect-C's own items.</summary>
		void Programa()
		{
			// Both items must raise no box. C13 shows that after the tables are wiped, a sale
			// fails with Alíquota não programada.
			Assert.Empty(Click(Param, "ProgramarAliquota"));
			Assert.Empty(Click(Param, "ProgramarFormaPagamento"));
		}

		[Fact]
		public void C1_Start_OpensTheWindowWithMenusImageAndIcon()
		{
			Form1 aberta = null;
			string[] menus = null;
			bool arte = false;
			// A Windows Forms timer ticks on this thread while Main's message loop runs. The test
			// can therefore only look at the started window from inside Tick.
			var timer = new Timer { Interval = 50 };
			timer.Tick += (s, e) =>
			{
				// Skips the test's own window and takes the one Main created. It returns early
				// until that window exists.
				aberta = Application.OpenForms.OfType<Form1>().LastOrDefault(f => f != janela);
				if (aberta == null) return;
				menus = aberta.MainMenuStrip.Items.Cast<ToolStripItem>().Select(i => i.Text).ToArray();
				arte = aberta.BackgroundImage != null && aberta.Icon != null;
				// Closing the started window ends Application.Run, which lets the Invoke below
				// return.
				aberta.Close();
			};
			timer.Start();
			// Main takes no parameters, hence the empty argument array. The call blocks until the
			// tick closes the window.
			typeof(Form1).Assembly.EntryPoint.Invoke(null, new object[0]);
			timer.Stop();
			Assert.Equal("Connect-C", aberta.Text);
			Assert.True(arte);
			Assert.Equal(11, menus.Length);
			Assert.Contains("Funções de TEF", menus);
		}

		[Fact]
		public void C2_SerialPort_OpensOnceAndClosesWithTheWindow()
		{
			Assert.Empty(Click(CF, "AbrePortaSerial"));
			// A second open without a close is refused with -1 alone; no status line follows.
			Assert.Equal(new[] { Estado }, Click(CF, "AbrePortaSerial"));
			Click(CF, "FechaPortaSerial");
			Assert.Empty(Click(CF, "AbrePortaSerial"));
			// Closing the window releases the port, so a new Form1 opens it again without
			// FechaPortaSerial.
			janela.Close();
			var outra = new Form1();
			outra.Show();
			Assert.Empty(Click(outra, CF, "AbrePortaSerial"));
			outra.Close();
		}

		[Fact]
		public void C3_SaleStepByStep_ItemsCancellationsDiscountAndPayments()
		{
			Programa();
			Assert.Empty(Click(CF, "Abrir Cupom"));
			// One item of 4,00 gives 400 in 14 digits, with two implied decimals.
			Assert.Equal(new[] { "SubTotal: 00000000000400" }, Click(CF, "Vender Item"));
			for (int i = 0; i < 6; i++) Click(CF, "Vender Item");
			Assert.Empty(Click(CF, "Aumenta Descrição Item"));
			// Eight items in all (one, six more, then this one) at 4,00 each make 32,00, shown as
			// 3200.
			Assert.Equal(new[] { "SubTotal: 00000000003200" }, Click(CF, "Vender Item"));
			Assert.Empty(Click(CF, "Cancela Item Anterior"));
			Assert.Empty(Click(CF, "Cancela Item Generico"));
			Assert.Empty(Click(CF, "IniciaFechamento"));
			Assert.Empty(Click(CF, "&Totalizar Cupom", "Totalizar em Dinheiro"));
			Assert.Empty(Click(CF, "&Fechamento Cupom", "Fechamento Cupom (Simples)"));
			// The augmented description appears under item 008, the one sold after Aumenta
			// Descrição Item.
			Assert.Contains("008 001 Descrição no Item Leita Integral", Fita);
			Assert.Contains("CANCELAMENTO ITEM 008", Fita);
			Assert.Contains("CANCELAMENTO ITEM 001", Fita);
			Assert.Contains("TOTAL R$ 4,00" + N + "TROCO R$ 96,00", Fita);

			Click(CF, "Abrir Cupom");
			Click(CF, "Vender Item");
			Assert.Empty(Click(CF, "&Totalizar Cupom", "Totalizar em Cartão p/ TEF"));
			Assert.Empty(Click(CF, "&Fechamento Cupom", "Fechamento Cupom (Simples)"));
			Click(CF, "Abrir Cupom");
			Click(CF, "Vender Item");
			Assert.Empty(Click(CF, "&Fechamento Cupom", "Totaliza depois Fecha Cupom (Simples)"));
			Assert.Empty(Click(CF, "&Fechamento Cupom", "Fechamento Cupom (Simples)"));
			Assert.Contains(Linha("CARTAO", "100,00") + N + "TOTAL R$ 4,00", Fita);
			Assert.Contains(Linha("Dinheiro", "5,00") + N + "TOTAL R$ 4,00" + N + "TROCO R$ 1,00", Fita);
			Click(Retorno, "Grande Total");
			Assert.Equal("000000000000004000", Mensagem);
		}

		[Fact]
		public void C4_Vender10Item_SellsAndPaysACouponInOneClick()
		{
			Programa();
			Assert.Empty(Click(CF, "Vender 10  Item"));
			// Ten items at 4,00 make 40,00, and the 60,00 change implies 100,00 paid.
			Assert.Contains("TOTAL R$ 40,00" + N + "TROCO R$ 60,00" + N + "Volte sempre", Fita);
			Click(Retorno, "Nª Cupom Fiscal");
			Assert.Equal("000001", Mensagem);
		}

		[Fact]
		public void C5_OneCallClose_PaysAndClosesOrRefusesAnUnpaidCoupon()
		{
			Programa();
			Click(CF, "Abrir Cupom");
			Click(CF, "Vender Item");
			Click(CF, "Vender Item");
			Assert.Empty(Click(CF, "&Fechamento Cupom", "Fecha Cupom sem Totalizar"));
			// Two items make 8,00, and 2,00 change implies 10,00 paid by the one-call close.
			Assert.Contains("TOTAL R$ 8,00" + N + "TROCO R$ 2,00", Fita);
			Click(CF, "Abrir Cupom");
			Click(CF, "Vender Item");
			Assert.Empty(Click(CF, "&Fechamento Cupom", "Fechar e Emitir TEF"));
			Assert.Contains("TOTAL R$ 4,00" + N + "TROCO R$ 96,00", Fita);

			Click(CF, "Abrir Cupom");
			for (int i = 0; i < 3; i++) Click(CF, "Vender Item");
			// Three items make 12,00, more than that 10,00. The close returns -2 with ST2 bit 0,
			// and status 01 shows the coupon still open.
			Assert.Equal(new[] { Invalido, "ST2: Parâmetro inválido" + N }, Click(CF, "&Fechamento Cupom", "Fecha Cupom sem Totalizar"));
			Click(Status, "StatusCupomFiscal");
			Assert.Equal("01", Mensagem);
		}

		[Fact]
		public void C6_CancelAndAdditionalCoupon()
		{
			Programa();
			Click(CF, "Vender 10  Item");
			Assert.Empty(Click(CF, "Cupom Adicional"));
			Assert.Contains("CUPOM ADICIONAL" + N + "| COO:000001", Fita);
			Assert.Empty(Click(CF, "Cancelar Cupom"));
			Assert.Contains("COO DO CUPOM: 000001 CCF: 000001 VALOR: 40,00", Fita);
			// Once the coupon is cancelled there is nothing to add a copy to, so the item gets -1.
			Assert.Equal(Estado, Click(CF, "Cupom Adicional")[0]);
			Click(Retorno, "Nª Cupom Cancelado");
			// One cancellation so far, shown in four digits.
			Assert.Equal("0001", Mensagem);
		}

		[Fact]
		public void C7_CashAndNonFiscalReceipts()
		{
			Assert.Empty(Click(CF, "Recebimento Não Fiscal"));
			Assert.Empty(Click(NaoFiscal, "Suprimento"));
			Assert.Empty(Click(NaoFiscal, "Sangria"));
			Assert.Empty(Click(NaoFiscal, "Fundo de Caixa"));
			Assert.Empty(Click(NaoFiscal, "&Recebimento Não Fiscal MFD", "AbreRecebimentoNaoFiscalMFD"));
			Assert.Empty(Click(NaoFiscal, "&Recebimento Não Fiscal MFD", "EfetuaRecebimentoNaoFiscalMFD"));
			Assert.Empty(Click(NaoFiscal, "&Recebimento Não Fiscal MFD", "FechaRecebimentoNaoFiscal"));
			Assert.Contains("ACRESCIMO           2,00" + N + "07                              50,00", Fita);
			Assert.Contains("TOTAL R$ 74,50" + N + "Boas Compras", Fita);
			Assert.Empty(Click(NaoFiscal, "&Recebimento Não Fiscal", "AbreRecebimentoNaoFiscal"));
			Assert.Empty(Click(NaoFiscal, "&Recebimento Não Fiscal", "FechaRecebimentoNão"));
			Assert.Contains(Linha("Dinheiro", "50,00") + N + "TOTAL R$ 50,00", Fita);
			Click(Retorno, "Nª Cupom Não Fiscal");
			// Six non-fiscal operations were issued above: the receipt, suprimento, sangria, fundo
			// de caixa, the MFD receipt and the plain receipt, giving 000006.
			Assert.Equal("000006", Mensagem);
		}

		[Fact]
		public void C8_ManagementReport_PrintsTheTextBoxAndRefusesAnEmptyText()
		{
			Assert.Empty(Click(NaoFiscal, "AbreRelatorioGerencial"));
			// The text box is shown while a report is open and hidden again once it closes.
			Assert.True(Texto.Visible);
			Texto.Text = "Linha do relatorio";
			Assert.Empty(Click(NaoFiscal, "EnviarTextoCNF"));
			Assert.Empty(Click(NaoFiscal, "RelatorioGerencial"));
			Assert.Empty(Click(NaoFiscal, "UsaRelatorioGerencialMDF"));
			Assert.Empty(Click(NaoFiscal, "FechaRelatorioGerencial"));
			Assert.False(Texto.Visible);
			// Each of the three sending items prints the box text once, on its own line.
			Assert.Equal(3, Fita.Split('\n').Count(l => l == "Linha do relatorio"));

			Assert.Empty(Click(NaoFiscal, "AbreRelatorioGerencialMDF"));
			Assert.Equal(new[] { Invalido, "ST2: Parâmetro inválido" + N }, Click(NaoFiscal, "EnviarTextoCNF"));
			Click(Status, "StatusRelatorioGerencial");
			// 003 here contrasts with 000 in C12, where no report is open.
			Assert.Equal("003", Mensagem);
		}

		[Fact]
		public void C9_ReducaoZ_ClosesTheDay()
		{
			Programa();
			Click(CF, "Vender 10  Item");
			Assert.Empty(Click(CF, "&ReduçãoZ", "ReduçãoZ"));
			Assert.Contains("CRZ:0001 MOVIMENTO:" + Hoje("dd/MM/yyyy"), Fita);
			Assert.Contains("VENDA BRUTA:40,00", Fita);
			Click(Retorno, "Data Movimento Ultima RZ");
			// After the reduction, the last-reduction date is today in ddMMyy, while the movement
			// date resets to 000000.
			Assert.Equal(Hoje("ddMMyy"), Mensagem);
			Click(Retorno, "Data Movimento");
			Assert.Equal("000000", Mensagem);
		}

		[Fact]
		public void C10_Leituras_PrintTheDayAndTheFiscalMemory()
		{
			Programa();
			Click(CF, "Vender 10  Item");
			Click(CF, "&ReduçãoZ", "ReduçãoZ");
			Assert.Empty(Click(Leituras, "LeituraX"));
			Assert.Empty(Click(Leituras, "Leitura Parametros"));
			Assert.Empty(Click(Leituras, "LeituraFiscalData"));
			Assert.Empty(Click(Leituras, "LeituraMemoriaFiscalRedução"));
			Assert.Empty(Click(Leituras, "LeituraMemoriaSerialData"));
			Assert.Contains("LEITURA X" + N + "GT:40,00 VENDA BRUTA:0,00", Fita);
			Assert.Contains("ALIQUOTA 04 ISS 5,00", Fita);
			Assert.Contains("LEITURA DA MEMORIA FISCAL POR DATA" + N + "----", Fita);
			Assert.Contains("LEITURA DA MEMORIA FISCAL POR REDUCAO" + N + "CRZ:0001", Fita);
			// The serial-data reading leaves an empty file under Pasta.
			Assert.Equal("", Arquivo("LeituraMemoriaFiscal.txt"));
		}

		[Fact]
		public void C11_Downloads_WriteTheRecordedDocumentsAndReductions()
		{
			Programa();
			Click(CF, "Vender 10  Item");
			Click(CF, "&ReduçãoZ", "ReduçãoZ");
			Assert.Empty(Click(Leituras, "&DownloadMF", "DownloadMF"));
			Assert.StartsWith("CRZ:0001", Arquivo("Download Memoria Fiscal"));
			Assert.Empty(Click(Leituras, "&DownloadMF", "DownloadMFD", "Completa"));
			Assert.Contains("COO:000001", Arquivo("DownloadMFD Completa"));
			Assert.Contains("COO:000002", Arquivo("DownloadMFD Completa"));
			Assert.Empty(Click(Leituras, "&DownloadMF", "DownloadMFD", "COO"));
			Assert.Empty(Click(Leituras, "&DownloadMF", "DownloadMFD", "Data"));
			Assert.Equal("", Arquivo("Download Por COO ") + Arquivo("Download Por Data"));
			Assert.Empty(Click(Leituras, "&CapturaDocumentos", "Completa"));
			Assert.Empty(Click(Leituras, "&CapturaDocumentos", "COO"));
			Assert.Empty(Click(Leituras, "&CapturaDocumentos", "Data"));
			// A complete capture of reductions must match the memory download byte for byte.
			Assert.Equal(Arquivo("Download Memoria Fiscal"), Arquivo("LMF CRZ Completa Captura.txt"));
			Assert.Equal("", Arquivo("Fita Detalhe COO Captura.txt") + Arquivo("Fita Detalhe DATA Captura.txt"));
		}

		[Fact]
		public void C12_Status_ShowsIdentityAndTheOpenDocuments()
		{
			Assert.Equal(new[] { "Impressora Ligada" }, Click(Status, "Verifica Impressora"));
			Assert.Equal(new[] { "Impressora Térmica" }, Click(Status, "Verifica Tipo ECF"));
			// Pairs of menu item and expected label text. Each item must raise no box before its
			// label is checked.
			foreach (var (item, valor) in new[] { ("Versao Firmware", "0106"), ("Numero Serie", "SW0612000000042"), ("Numero Serie MFD", "SW0612000000042MFD01"),
				("Versão FirmwareMFD", "010600"), ("Versão dll", "1.0.0.0  "), ("VerificarPortaVelocidade", "Porta COM : [ 1 ] Velocidade : [ 115200]"),
				("StatusCupomFiscal", "00"), ("StatusRelatorioGerencial", "000"), ("Verifica Z Pendente", "000") })
			{
				Assert.Empty(Click(Status, item));
				Assert.Equal(valor, Mensagem);
			}
		}

		[Fact]
		public void C13_Parametrizacao_ProgramsTablesAndSettings()
		{
			Programa();
			foreach (string item in new[] { "ProgramaHorarioVerao", "ProgramaTotalizadorNãoSujeito  ICMS", "NomeiaRelatorioGerencialMFD",
				"Programar Operador", "Programa Zauto", "ProgramarArredondamento", "ProgramarTrucamento" })
				Assert.Empty(Click(Param, item));
			Click(Leituras, "Leitura Parametros");
			foreach (string linha in new[] { "OPERADOR:Joao", "TRUNCAMENTO HORARIO DE VERAO:SIM Z AUTOMATICA:SIM", "ALIQUOTA 03 ICMS 25,00",
				"FORMA 03 CARTAO (VINCULADO)", "NAO FISCAL 02 FUNDO DE CAIXA", "RELATORIO 02 Relatorio Gerenci" })
				Assert.Contains(linha, Fita);

			foreach (string item in new[] { "ApagaTabelaRelatorioGerencial", "ApagaTabelaAliquotas", "ApagaTabelaFormaPagamento", "ApagaTabelaNomesNaoFiscais" })
				Assert.Empty(Click(Param, item));
			// Deleting the tape lets the next reading be checked on its own, without lines printed
			// before the wipe.
			File.Delete(Path.Combine(Pasta, "FITA.TXT"));
			Click(Leituras, "Leitura Parametros");
			Assert.DoesNotContain("ALIQUOTA", Fita);
			Assert.Contains("FORMA 01 Dinheiro" + N + "----", Fita);
			Click(CF, "Abrir Cupom");
			// With rates gone, the sale gets -3 and ST2 bit 1, and the subtotal box still follows
			// with zero.
			Assert.Equal(new[] { "Alíquota não programada.", "ST2: Alíquota não programada" + N, "SubTotal: 00000000000000" }, Click(CF, "Vender Item"));
		}

		[Fact]
		public void C14_Sintegra_WritesType60FilesAndPrintsTheSummary()
		{
			Programa();
			Click(CF, "Vender 10  Item");
			Click(CF, "&ReduçãoZ", "ReduçãoZ");
			// dia is the date as yyyyMMdd followed by the serial number padded to 20 characters:
			// 15 characters plus five spaces.
			string sintegra = "&Funções Sintegra", dia = Hoje("yyyyMMdd") + "SW0612000000042     ";
			Assert.Empty(Click(sintegra, "Relatorio Tipo 60"));
			Assert.Empty(Click(sintegra, "Relatorio Tipo 60 Mestre"));
			Assert.Empty(Click(sintegra, "Relatorio Tipo 60 Analitico"));
			Assert.Empty(Click(sintegra, "Relatorio Tipo 60 Analitico MFD"));
			string mestre = "60M" + dia + "0012D000001000002000001" + "0000000000004000" + "0000000000004000" + "\n";
			string analitico = "60A" + dia + "1200000000004000\n";
			// The combined file holds the master record, then the analytic record, each ending in
			// a bare line feed.
			Assert.Equal(mestre + analitico, Arquivo("TIPO60.TXT"));
			Assert.Equal(mestre, Arquivo("TIPO60M.TXT"));
			Assert.Equal(analitico, Arquivo("TIPO60A.TXT"));
			Assert.Equal(analitico, Arquivo("TIPO60A_MFD.TXT"));
			Assert.Empty(Click(sintegra, "Mapa ResumoMDF"));
			Assert.Empty(Click(sintegra, "Mapa Resumo"));
			// Each of the two summaries prints this line once.
			Assert.Equal(2, Fita.Split('\n').Count(l => l == "VENDA LIQUIDA:40,00"));
		}

		[Fact]
		public void C15_Gaveta_OpensTheDrawer()
		{
			Assert.Equal(new[] { "Gaveta  Fechada " }, Click("&Gaveta", "Verifica Estado Gaveta"));
			Assert.Empty(Click("&Gaveta", "Abre Gaveta"));
			Assert.Equal(new[] { "Gaveta Aberta" }, Click("&Gaveta", "Verifica Estado Gaveta"));
			// After the drawer opens, the label holds 0 while the box says Gaveta Aberta.
			Assert.Equal("0", Mensagem);
		}

		[Fact]
		public void C16_RetornoImpressora_ShowsCountersTotalsAndDates()
		{
			Programa();
			Click(CF, "Vender 10  Item");
			Click(CF, "Cancelar Cupom");
			Click(CF, "Recebimento Não Fiscal");
			// Three documents were issued (coupon, cancellation and non-fiscal receipt), one COO
			// each, so COO reads 000003.
			foreach (var (item, valor) in new[] { ("Retorna COO", "000003"), ("Nª Cupom Fiscal", "000001"), ("Nª Cupom Cancelado", "0001"),
				("Nª Cupom Não Fiscal", "000001"), ("Nª Intervenção", "0001"), ("Grande Total", "000000000000004000"),
				("Data Movimento", Hoje("ddMMyy")), ("Data Movimento Ultima RZ", "000000") })
			{
				Assert.Empty(Click(Retorno, item));
				Assert.Equal(valor, Mensagem);
			}
			Assert.Empty(Click(Retorno, "RetornaIndiceTotalizadores"));
		}

		[Fact]
		public void C17_Inicializacao_SetsAndResetsTheTapeFolder()
		{
			string outra = Directory.CreateDirectory(Path.Combine(Pasta, "mfd")).FullName;
			Click("&Inicialização", "PathMFD  Registry ");
			Form2 form2 = Application.OpenForms.OfType<Form2>().Single();
			form2.Controls["txtPath"].Text = outra;
			// Boxes runs the button's click, and its empty result means the save raised no
			// message. The form then disposes itself.
			Assert.Empty(Boxes(() => ((Button)form2.Controls["btnGravar"]).PerformClick()));
			Assert.True(form2.IsDisposed);
			Click(Leituras, "LeituraX");
			Assert.Contains("LEITURA X", File.ReadAllText(Path.Combine(outra, "FITA.TXT")));
			// The tape is written only to the new folder, not to Pasta.
			Assert.False(File.Exists(Path.Combine(Pasta, "FITA.TXT")));
			Assert.Empty(Click("&Inicialização", "Registry Default"));
			Click(Leituras, "LeituraX");
			// After Registry Default the tape is back in Pasta, and this second reading carries
			// COO 000002.
			Assert.Contains("COO:000002", Fita);
		}

		[Fact]
		public void C18_Cheque_PrintsWithTheProgrammedLayoutAndItsCopy()
		{
			string cheque = "&Cheque";
			// Before a layout is programmed, printing a cheque gets -2.
			Assert.Equal(new[] { Invalido, "ST2: Parâmetro inválido" + N }, Click(cheque, "ImprimeCheque"));
			foreach (string item in new[] { "ProgramarLeiauteCheque", "ProgramarMoedaSingular", "ProgramarMoedaPlural", "IncluiCidadeFavorecido" })
				Assert.Empty(Click(cheque, item));
			Click(cheque, "VerificaCheque");
			Assert.Equal("1 Impressora ok. 1", Mensagem);
			Assert.Empty(Click(cheque, "ImprimeCheque"));
			Click(cheque, "VerificaCheque");
			// The cheque status moves from 1 before printing to 3 after it.
			Assert.Equal("3 Cheque posicionado3", Mensagem);
			Assert.Empty(Click(cheque, "ImprimeCopiaCheque"));
			Assert.Contains("CHEQUE BANCO 001 VALOR 50,00 Reais PAGUE-SE A Brasator São Paulo, 21/12/2006 Fim Imprime Cheque", Fita);
			Assert.Contains("COPIA: CHEQUE BANCO 001", Fita);
			Click(Leituras, "Leitura Parametros");
			Assert.Contains("MOEDA:Real/Reais", Fita);
		}

		[Fact]
		public void C19_TEF_LinkedReceiptsResponsesAndReports()
		{
			Programa();
			Assert.Empty(Click(TEF, "IniciaModoTEF"));
			Click(CF, "Abrir Cupom");
			Click(CF, "Vender Item");
			Click(CF, "&Fechamento Cupom", "Fechar e Emitir TEF");
			Assert.Empty(Click(TEF, "AbreComprovanteNaoFiscalVinculado"));
			// Opening the linked receipt leaves 000001 in the label.
			Assert.Equal("000001", Mensagem);
			Texto.Text = "Via do cliente";
			Assert.Empty(Click(TEF, "UsaComprovanteNaoFiscalVinculadoTEF"));
			Assert.Empty(Click(TEF, "UsaComprovanteNaoFiscalVinculadoTEF#2"));
			Assert.Empty(Click(TEF, "FechaComprovanteNaoFiscalVinculado"));
			Assert.Empty(Click(TEF, "SegundaViaNaoFiscalVinculadoMFD"));
			Assert.Empty(Click(TEF, "ReimpressaoNaoFiscalVinculadoMFD"));
			Assert.Empty(Click(TEF, "EstornoNaoFiscalVinculadoMFD"));
			Assert.Contains("COO ESTORNADO:000002", Fita);
			Assert.Equal(6, Fita.Split('\n').Count(l => l.EndsWith("Via do cliente")));

			File.WriteAllText(Path.Combine(Pasta, @"C:\arquivo.txt"), "TRANSACAO APROVADA\n");
			Assert.Empty(Click(TEF, "TEF_EsperarArquivo"));
			Assert.Empty(Click(TEF, "TEF_ImprimirRespostaCartao"));
			Assert.Empty(Click(TEF, "TEF_ImprimirResposta"));
			// Each of the two print-response items echoes the response file's single line once.
			Assert.Equal(2, Fita.Split('\n').Count(l => l == "TRANSACAO APROVADA"));
			Assert.Empty(Click(TEF, "RelatorioGerencialTEF"));
			Assert.Empty(Click(TEF, "UsaRelatorioGerencialMFDTEF"));
			Assert.Empty(Click(TEF, "TEF_FechaRelatorio"));
			Assert.Empty(Click(TEF, "FinalizaModoTEF"));
			// A second FinalizaModoTEF is refused with -1 and ST1 bit 2.
			Assert.Equal(new[] { Estado, "ST1: A fase do documento não permite este comando" + N }, Click(TEF, "FinalizaModoTEF"));
		}

		[Fact]
		public void SaleRules_RefuseCommandsTheDocumentStateDoesNotAllow()
		{
			Programa();
			// Selling with no coupon gets -1 and ST1 bit 0, and Analisa still shows a zero
			// subtotal.
			Assert.Equal(new[] { Estado, "ST1: Nenhum documento aberto para este comando" + N, "SubTotal: 00000000000000" }, Click(CF, "Vender Item"));
			Click(CF, "Abrir Cupom");
			// Opening a coupon while one is open sets ST1 bit 1 instead.
			Assert.Equal(new[] { Estado, "ST1: Há um documento aberto que impede este comando" + N }, Click(CF, "Abrir Cupom"));
			Click(CF, "Vender Item");
			// Closing before payment sets ST1 bit 2, and IniciaFechamento at this point gets -2.
			Assert.Equal(new[] { Estado, "ST1: A fase do documento não permite este comando" + N }, Click(CF, "&Fechamento Cupom", "Fechamento Cupom (Simples)"));
			Assert.Equal(new[] { Invalido, "ST2: Parâmetro inválido" + N }, Click(CF, "IniciaFechamento"));
			// Cancelling is still allowed with an item sold, and the 4,00 coupon appears as
			// cancelled on the tape.
			Assert.Empty(Click(CF, "Cancelar Cupom"));
			Assert.Contains("CUPOM FISCAL CANCELADO           4,00", Fita);
		}
	}
}
