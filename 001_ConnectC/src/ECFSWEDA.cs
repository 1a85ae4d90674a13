/*
 * Binds C# to the printer library's ECF_ entry points and turns their results into message boxes.
 * Every entry point returns an int code. A caller passes that code to Analisa_Retorno_Dll, which
 * stays silent on 1. The caller can then call Analisa_Retorno_ECF, which asks the library for ACK
 * and ST1 to ST3 of the most recent command, so it must run before any other ECF_ call. Analisa
 * reads the coupon subtotal into a buffer and shows it. Nothing here changes after load: the only
 * shared state is two constants and two read-only bit tables.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;

namespace BRASATOR
{
	/// <summary>
	/// The printer's driver library, CONVECF.DLL: one declaration per ECF_ function that Form1
	/// calls, and the three helpers that show what a call returned. Text goes in as string; a
	/// StringBuilder is a buffer that the library fills at the width it is given.
	/// </summary>
	public static class ECFSWEDA
	{
		/// <summary>
		/// One constant feeds every DllImport, so the library name is stated once. The runtime
		/// loads it on the first call through any of these declarations, and that call throws
		/// DllNotFoundException if the library cannot be found.
		/// </summary>
		const string Dll = "CONVECF.DLL";
		/// <summary>
		/// Caption of every message box the three helpers show.
		/// </summary>
		const string Titulo = "ECF .NET BRASATOR";

		/// <summary>
		/// None of these attributes sets CharSet or CallingConvention, so string arguments are
		/// marshaled as ANSI text and calls use the platform default convention. The tests show a
		/// second open with no close in between returning -1.
		/// </summary>
		[DllImport(Dll)] public static extern int ECF_AbrePortaSerial();
		[DllImport(Dll)] public static extern int ECF_FechaPortaSerial();
		[DllImport(Dll)] public static extern int ECF_VerificaImpressoraLigada();
		/// <summary>
		/// The library writes the four ints through ref. Analisa_Retorno_ECF compares ACK with 6
		/// and reads ST1 and ST2 as bit sets.
		/// </summary>
		[DllImport(Dll)] public static extern int ECF_RetornoImpressoraMFD(ref int ACK, ref int ST1, ref int ST2, ref int ST3);
		/// <summary>
		/// The library writes into the StringBuilder's buffer, so its capacity must cover the text
		/// written. Analisa sizes it for the 14 digits the tests show, such as 00000000000400 for
		/// 4,00.
		/// </summary>
		[DllImport(Dll)] public static extern int ECF_SubTotal(StringBuilder SubTotal);

		// Cupom fiscal
		[DllImport(Dll)] public static extern int ECF_AbreCupom(string CPF);
		/// <summary>
		/// Quantities, prices and discounts go as text, while CasasDecimais is a plain int. In the
		/// tests each Vender Item adds 4,00 to the subtotal.
		/// </summary>
		[DllImport(Dll)] public static extern int ECF_VendeItem(string Codigo, string Descricao, string Aliquota, string TipoQuantidade, string Quantidade, int CasasDecimais, string ValorUnitario, string TipoDesconto, string Desconto);
		[DllImport(Dll)] public static extern int ECF_AumentaDescricaoItem(string Descricao);
		[DllImport(Dll)] public static extern int ECF_CancelaItemAnterior();
		[DllImport(Dll)] public static extern int ECF_CancelaItemGenerico(string NumeroItem);
		[DllImport(Dll)] public static extern int ECF_IniciaFechamentoCupom(string AcrescimoDesconto, string TipoAcrescimoDesconto, string ValorAcrescimoDesconto);
		[DllImport(Dll)] public static extern int ECF_EfetuaFormaPagamento(string FormaPagamento, string ValorFormaPagamento);
		[DllImport(Dll)] public static extern int ECF_EfetuaFormaPagamentoMFD(string FormaPagamento, string ValorFormaPagamento, string Parcelas, string DescricaoFormaPagamento);
		[DllImport(Dll)] public static extern int ECF_TerminaFechamentoCupom(string Mensagem);
		/// <summary>
		/// Pays and closes in one call. In the tests an 8,00 coupon closed this way shows 2,00
		/// change, while a 12,00 one gets -2 and stays open.
		/// </summary>
		[DllImport(Dll)] public static extern int ECF_FechaCupom(string FormaPagamento, string AcrescimoDesconto, string TipoAcrescimoDesconto, string ValorAcrescimoDesconto, string ValorPago, string Mensagem);
		[DllImport(Dll)] public static extern int ECF_CancelaCupom();
		[DllImport(Dll)] public static extern int ECF_CupomAdicionalMFD();

		// Comprovantes não fiscais, sangria e suprimento
		[DllImport(Dll)] public static extern int ECF_RecebimentoNaoFiscal(string IndiceTotalizador, string Valor, string FormaPagamento);
		[DllImport(Dll)] public static extern int ECF_AbreRecebimentoNaoFiscal(string IndiceTotalizador, string AcrescimoDesconto, string TipoAcrescimoDesconto, string ValorAcrescimoDesconto, string Valor, string Texto);
		[DllImport(Dll)] public static extern int ECF_EfetuaRecebimentoNaoFiscalMFD(string IndiceTotalizador, string Valor);
		[DllImport(Dll)] public static extern int ECF_FechaRecebimentoNaoFiscalMFD(string Mensagem);
		[DllImport(Dll)] public static extern int ECF_Suprimento(string Valor, string FormaPagamento);
		[DllImport(Dll)] public static extern int ECF_Sangria(string Valor);

		// Relatório gerencial
		[DllImport(Dll)] public static extern int ECF_AbreRelatorioGerencial();
		[DllImport(Dll)] public static extern int ECF_AbreRelatorioGerencialMFD(string Indice);
		[DllImport(Dll)] public static extern int ECF_EnviarTextoCNF(string Texto);
		[DllImport(Dll)] public static extern int ECF_RelatorioGerencial(string Texto);
		[DllImport(Dll)] public static extern int ECF_UsaRelatorioGerencialMFD(string Texto);
		[DllImport(Dll)] public static extern int ECF_FechaRelatorioGerencial();

		// Leituras, memória fiscal e fita detalhe
		[DllImport(Dll)] public static extern int ECF_ReducaoZ(string Data, string Hora);
		[DllImport(Dll)] public static extern int ECF_LeituraX();
		[DllImport(Dll)] public static extern int ECF_ImprimeConfiguracoesImpressora();
		[DllImport(Dll)] public static extern int ECF_LeituraMemoriaFiscalData(string DataInicial, string DataFinal);
		[DllImport(Dll)] public static extern int ECF_LeituraMemoriaFiscalReducao(string ReducaoInicial, string ReducaoFinal);
		[DllImport(Dll)] public static extern int ECF_LeituraMemoriaFiscalSerialData(string DataInicial, string DataFinal);
		[DllImport(Dll)] public static extern int ECF_CapturaDocumentos(string Tipo, string Inicio, string Fim, string Arquivo, string Usuario);
		[DllImport(Dll)] public static extern int ECF_DownloadMF(string Arquivo);
		[DllImport(Dll)] public static extern int ECF_DownloadMFD(string Arquivo, string Tipo, string Inicio, string Fim, string Usuario);

		// Status da impressora
		[DllImport(Dll)] public static extern int ECF_RetornaTipoEcf(StringBuilder TipoEcf);
		[DllImport(Dll)] public static extern int ECF_NumeroSerie(StringBuilder NumeroSerie);
		[DllImport(Dll)] public static extern int ECF_VersaoFirmware(StringBuilder Versao);
		[DllImport(Dll)] public static extern int ECF_NumeroSerieMFD(StringBuilder NumeroSerie);
		[DllImport(Dll)] public static extern int ECF_VersaoFirmwareMFD(StringBuilder Versao);
		[DllImport(Dll)] public static extern int ECF_VersaoDll(StringBuilder Versao);
		/// <summary>
		/// One call fills two separate buffers. The tests show them joined as Porta COM : [ 1 ]
		/// Velocidade : [ 115200].
		/// </summary>
		[DllImport(Dll)] public static extern int ECF_RetornaPortaVelocidade(StringBuilder Porta, StringBuilder Velocidade);
		[DllImport(Dll)] public static extern int ECF_StatusRelatorioGerencial(StringBuilder Status);
		[DllImport(Dll)] public static extern int ECF_StatusCupomFiscal(StringBuilder Status);
		[DllImport(Dll)] public static extern int ECF_VerificaZPendente(StringBuilder ZPendente);

		// Parametrização
		[DllImport(Dll)] public static extern int ECF_ApagaTabelaNomesRelatoriosGerenciais();
		[DllImport(Dll)] public static extern int ECF_ApagaTabelaAliquotas();
		[DllImport(Dll)] public static extern int ECF_ApagaTabelaNomesFormasdePagamento();
		[DllImport(Dll)] public static extern int ECF_ApagaTabelaNomesNaoFiscais();
		[DllImport(Dll)] public static extern int ECF_ProgramaAliquota(string Aliquota, int Vinculo);
		[DllImport(Dll)] public static extern int ECF_NomeiaTotalizadorNaoSujeitoIcms(int Indice, string Nome);
		[DllImport(Dll)] public static extern int ECF_ProgramaHorarioVerao();
		[DllImport(Dll)] public static extern int ECF_ProgramaFormaPagamentoMFD(string FormaPagamento, string PermiteVinculado);
		[DllImport(Dll)] public static extern int ECF_NomeiaRelatorioGerencialMFD(string Indice, string Nome);
		[DllImport(Dll)] public static extern int ECF_ProgramaOperador(string Operador);
		[DllImport(Dll)] public static extern int ECF_ZAUTO();
		[DllImport(Dll)] public static extern int ECF_ProgramaArredondamento();
		[DllImport(Dll)] public static extern int ECF_ProgramaTruncamento();

		// Sintegra
		[DllImport(Dll)] public static extern int ECF_RelatorioTipo60Mestre();
		[DllImport(Dll)] public static extern int ECF_RegistrosTipo60();
		[DllImport(Dll)] public static extern int ECF_RelatorioTipo60Analitico();
		[DllImport(Dll)] public static extern int ECF_RelatorioTipo60AnaliticoMFD();
		[DllImport(Dll)] public static extern int ECF_MapaResumo();
		[DllImport(Dll)] public static extern int ECF_MapaResumoMFD();

		// Contadores e totalizadores
		[DllImport(Dll)] public static extern int ECF_RetornaCOO(StringBuilder COO);
		[DllImport(Dll)] public static extern int ECF_ContadorCupomFiscalMFD(StringBuilder Cupons);
		[DllImport(Dll)] public static extern int ECF_NumeroCuponsCancelados(StringBuilder Cancelados);
		[DllImport(Dll)] public static extern int ECF_NumeroOperacoesNaoFiscais(StringBuilder Operacoes);
		[DllImport(Dll)] public static extern int ECF_NumeroIntervencoes(StringBuilder Intervencoes);
		[DllImport(Dll)] public static extern int ECF_GrandeTotal(StringBuilder GrandeTotal);
		[DllImport(Dll)] public static extern int ECF_DataMovimento(StringBuilder Data);
		[DllImport(Dll)] public static extern int ECF_DataMovimentoUltimaReducaoMFD(StringBuilder Data);
		[DllImport(Dll)] public static extern int ECF_RetornaIndiceComprovanteNaoFiscal(StringBuilder Indice);

		// Gaveta e inicialização
		[DllImport(Dll)] public static extern int ECF_AcionaGaveta();
		/// <summary>
		/// With out, the caller need not initialise the variable. For an int it marshals the same
		/// way as ref, as a pointer the library writes through.
		/// </summary>
		[DllImport(Dll)] public static extern int ECF_VerificaEstadoGaveta(out int EstadoGaveta);
		[DllImport(Dll)] public static extern int ECF_Registry_Default();
		/// <summary>
		/// The tests show the tape file written in the given folder afterwards, and
		/// ECF_Registry_Default sending it back to the test folder.
		/// </summary>
		[DllImport(Dll)] public static extern int ECF_Registry_PathMFD(string Caminho);

		// Cheque
		[DllImport(Dll)] public static extern int ECF_ProgramarLeiauteCheque(string Banco, string Leiaute);
		[DllImport(Dll)] public static extern int ECF_ProgramaMoedaSingular(string Moeda);
		[DllImport(Dll)] public static extern int ECF_ProgramaMoedaPlural(string Moeda);
		[DllImport(Dll)] public static extern int ECF_VerificaStatusCheque(out int StatusCheque);
		[DllImport(Dll)] public static extern int ECF_ImprimeCheque(string Banco, string Valor, string Favorecido, string Cidade, string Data, string Mensagem);
		[DllImport(Dll)] public static extern int ECF_ImprimeCopiaCheque();
		[DllImport(Dll)] public static extern int ECF_IncluiCidadeFavorecido(string Cidade, string Favorecido);

		// TEF
		[DllImport(Dll)] public static extern int ECF_IniciaModoTEF();
		[DllImport(Dll)] public static extern int ECF_FinalizaModoTEF();
		[DllImport(Dll)] public static extern int ECF_AbreComprovanteNaoFiscalVinculado(string FormaPagamento, string Valor, string NumeroCupom);
		[DllImport(Dll)] public static extern int ECF_UsaComprovanteNaoFiscalVinculado(string Texto);
		[DllImport(Dll)] public static extern int ECF_UsaComprovanteNaoFiscalVinculadoTEF(string Texto);
		[DllImport(Dll)] public static extern int ECF_FechaComprovanteNaoFiscalVinculado();
		[DllImport(Dll)] public static extern int ECF_SegundaViaNaoFiscalVinculadoMFD();
		[DllImport(Dll)] public static extern int ECF_ReimpressaoNaoFiscalVinculadoMFD();
		[DllImport(Dll)] public static extern int ECF_EstornoNaoFiscalVinculadoMFD(string CPF, string Nome, string Endereco);
		[DllImport(Dll)] public static extern int ECF_TEF_ImprimirRespostaCartao(string Arquivo, string FormaPagamento, string Travar, string Valor);
		[DllImport(Dll)] public static extern int ECF_TEF_ImprimirResposta(string Arquivo, string FormaPagamento, string Travar);
		[DllImport(Dll)] public static extern int ECF_TEF_EsperarArquivo(string Arquivo, string Tempo, string Travar);
		[DllImport(Dll)] public static extern int ECF_TEF_FechaRelatorio();
		[DllImport(Dll)] public static extern int ECF_RelatorioGerencialTEF(string Texto);
		[DllImport(Dll)] public static extern int ECF_UsaRelatorioGerencialMFDTEF(string Texto);

		/// <summary>
		/// Shows what a return code other than 1 means.
		/// </summary>
		public static void Analisa_Retorno_Dll(int Retorno)
		{
			// Each switch branch either returns or assigns Mensagem, so it is definitely assigned
			// when Show runs.
			string Mensagem;
			switch (Retorno)
			{
				// 1 is success and returns before any box appears, so a caller can pass every
				// result in without checking it first.
				case 1: return;
				case 0: Mensagem = "Erro de comunicação: a impressora não respondeu."; break;
				// The tests expect this text for commands the document state forbids, such as
				// selling with no coupon open or opening a second coupon.
				case -1: Mensagem = "Erro de execução: o comando não é permitido no estado atual da impressora."; break;
				case -2: Mensagem = "Parâmetro inválido."; break;
				case -3: Mensagem = "Alíquota não programada."; break;
				case -4: Mensagem = "Arquivo não encontrado ou não gravado."; break;
				// Any other code is shown with its number; -5, for example, gives Retorno
				// desconhecido: -5.
				default: Mensagem = "Retorno desconhecido: " + Retorno; break;
			}
			// The box is modal, so the caller's next step, often Analisa_Retorno_ECF, runs only
			// after OK is pressed.
			MessageBox.Show(Mensagem, Titulo, MessageBoxButtons.OK);
		}

		/// <summary>
		/// Entry i names bit 1 &lt;&lt; i of ST1, so only the low four bits are read. For example,
		/// ST1 = 5 (binary 101) lists entries 0 and 2, and a set bit above 3 adds nothing.
		/// </summary>
		static readonly string[] BitsST1 = { "Nenhum documento aberto para este comando", "Há um documento aberto que impede este comando", "A fase do documento não permite este comando", "Tabela cheia" };
		/// <summary>
		/// Same layout for ST2: ST2 = 1 gives the single line ST2: Parâmetro inválido, which the
		/// tests expect after a -2.
		/// </summary>
		static readonly string[] BitsST2 = { "Parâmetro inválido", "Alíquota não programada", "Forma de pagamento não programada", "Arquivo não encontrado" };

		/// <summary>
		/// Reads the status bytes of the last command and shows what each set bit means.
		/// </summary>
		public static void Analisa_Retorno_ECF()
		{
			// ref needs definitely assigned variables, and zero is also what the checks below
			// treat as nothing to report.
			int ACK = 0, ST1 = 0, ST2 = 0, ST3 = 0;
			// The int this call returns is not read; only the four numbers decide the message.
			ECF_RetornoImpressoraMFD(ref ACK, ref ST1, ref ST2, ref ST3);
			StringBuilder Mensagem = new StringBuilder();
			// 6 is the ASCII ACK code, and any other value is reported with its number.
			if (ACK != 6) Mensagem.AppendLine("ACK = " + ACK + ": a impressora não aceitou o comando");
			// Each set bit adds one AppendLine, so every line, the last included, ends with
			// Environment.NewLine.
			for (int i = 0; i < BitsST1.Length; i++) if ((ST1 & (1 << i)) != 0) Mensagem.AppendLine("ST1: " + BitsST1[i]);
			for (int i = 0; i < BitsST2.Length; i++) if ((ST2 & (1 << i)) != 0) Mensagem.AppendLine("ST2: " + BitsST2[i]);
			// ST3 is not split into bits; any non-zero value is shown as a single number.
			if (ST3 != 0) Mensagem.AppendLine("ST3 = " + ST3);
			// With ACK 6 and ST1, ST2 and ST3 all zero, nothing is appended and no box appears.
			// That is why a successful command leaves no trace in the tests.
			if (Mensagem.Length > 0) MessageBox.Show(Mensagem.ToString(), Titulo, MessageBoxButtons.OK);
		}

		/// <summary>
		/// Shows the subtotal of the coupon after a sale.
		/// </summary>
		public static void Analisa()
		{
			// Fourteen spaces give the builder a length, and a capacity of at least 14, large
			// enough for the 14-digit subtotal before the library writes into it.
			StringBuilder SubTotal = new StringBuilder(new string(' ', 14));
			// A failing call shows its error box first, yet the subtotal box below still follows.
			Analisa_Retorno_Dll(ECF_SubTotal(SubTotal));
			// The box shows whatever the buffer holds. In the tests a refused sale still reports
			// SubTotal: 00000000000000.
			MessageBox.Show("SubTotal: " + SubTotal, Titulo, MessageBoxButtons.OK);
		}
	}
}
