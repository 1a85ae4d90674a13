/*
 * Drives a fiscal printer (ECF) through a wrapper class from a Windows Forms window. Each menu
 * item calls one wrapper function with fixed sample arguments. Every handler stores the call's
 * return code in the shared IRetorno field; most then pass it to Analisa_Retorno_Dll and call
 * Analisa_Retorno_ECF. Query handlers also copy a StringBuilder output buffer into lblMensagem.
 * The handlers enforce no order, so the user must follow the printer's sequence, which
 * vender10ItemToolStripMenuItem_Click runs in one go: open the coupon, sell items, record payment,
 * finish closing. Text for reports and linked receipts is read from txtTextoNaoFiscal, which
 * several handlers make visible.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Text ;

namespace Connect_C
{
	/// <summary>
	/// Main window. All its behaviour sits in the Click handlers that InitializeComponent attaches
	/// to the menu items, plus the FormClosed handler that closes the serial port.
	/// </summary>
	public class Form1 : System.Windows.Forms.Form
	{
		#region Componentes  
		
		/// <summary>
		/// Holds the eleven top-level drop-down menus. Its Flow layout lets them wrap rather than
		/// run past the fixed-width window.
		/// </summary>
		private System.Windows.Forms.MenuStrip menuStrip1;
		private System.Windows.Forms.ToolStripMenuItem CupomFiscalMenuItem;
		private System.Windows.Forms.ToolStripMenuItem abrirCupomMenu;
		/// <summary>
		/// The designer leaves this item shown as checked, but its handler never reads Checked, so
		/// the mark changes nothing.
		/// </summary>
		private System.Windows.Forms.ToolStripMenuItem vender10ItemToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem CancelarCupomMenuItem;
		private System.Windows.Forms.ToolStripMenuItem TotalizarCupomMenuItem;
		private System.Windows.Forms.ToolStripMenuItem FechamentoCupomMenuItem;
		private System.Windows.Forms.ToolStripMenuItem fechaCupomMenuItem1;
		private System.Windows.Forms.ToolStripMenuItem CancelaItemAnteriorMenuItem;
		private System.Windows.Forms.ToolStripMenuItem leiturasToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem leituraXMenuItem;
		private System.Windows.Forms.ToolStripMenuItem leituraParametrosMenuItem;
		private System.Windows.Forms.ToolStripMenuItem statusToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem VerificaImpressoraMenuItem;
		private System.Windows.Forms.ToolStripMenuItem VerificaModeloMenuItem;
		private System.Windows.Forms.ToolStripMenuItem parametrizaçãoECFToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ApagaTabelaMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ApagaTabelaAliquotaMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ApagaTabelaFormaPagamentoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ApagaTabelaNomesNaoFiscaisMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ProgramarAliquotaMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ProgramaHorarioVeraoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ProgramarFormaPagamentoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem NomeiaRelatorioGerencialMFDMenuItem;
		private System.Windows.Forms.ToolStripMenuItem leituraFiscalDataMenuItem;
		private System.Windows.Forms.ToolStripMenuItem leituraMemoriaFiscalReducaoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ProgramarOperadorMenuItem;
		private System.Windows.Forms.ToolStripMenuItem cupomAdicionalToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem leituraMemoriaSerialDataMenuItem;
		private System.Windows.Forms.ToolStripMenuItem downloadMFMenuItem;
		private System.Windows.Forms.ToolStripMenuItem CapturaDocumentoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem AumentaDescriçãoItemMenuItem;
		private System.Windows.Forms.ToolStripMenuItem VersaoFirmwareMenuItem;
		private System.Windows.Forms.ToolStripMenuItem numeroSerieToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem NumeroSerieMFDToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem CapturaCompletaMenuItem;
		private System.Windows.Forms.ToolStripMenuItem CapturaCOOMenuItem;
		private System.Windows.Forms.ToolStripMenuItem CapturaDataMenuItem;
		private System.Windows.Forms.ToolStripMenuItem DownloadMFToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem DownloadMFDMenuItem;
		private System.Windows.Forms.ToolStripMenuItem DownloadDataMenuItem;
		private System.Windows.Forms.ToolStripMenuItem DownloadCOOMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ReduçãoZMenuItem;
		/// <summary>
		/// Static caption. Results appear in lblMensagem, placed just to its right.
		/// </summary>
		private System.Windows.Forms.Label lblResposta;
		private System.Windows.Forms.ToolStripMenuItem VersãoFirmwareMFDToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem funçõesSintegraToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem relatorioTipo60ToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem relatorioTipo60MestreToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem relatorioTipo60AnalisticoToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem relatorioTipo60AnaliticoMFDToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem impressoraToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem RetornaCOOMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ProgramaZautoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem FechamentoDiaMenuItem;
		private System.Windows.Forms.ToolStripMenuItem VersãoDllMenuItem;
		/// <summary>
		/// Output area for query results, and every handler that writes it replaces the whole Text.
		/// The cheque status handler leaves it untouched for codes outside 1 to 4, so the previous
		/// message stays on screen.
		/// </summary>
		private System.Windows.Forms.Label lblMensagem;
		private System.Windows.Forms.ToolStripMenuItem CupomFiscalToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem CupomCanceladoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem CupomNaoFiscalMenuItem;
		private System.Windows.Forms.ToolStripMenuItem IntervencaoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem GrandeTotalMenuItem;
		private System.Windows.Forms.ToolStripMenuItem DataMovimentoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem DataMovimentoUltiRZMenuItem;
		private System.Windows.Forms.ToolStripMenuItem CancelaItemGenericoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem GavetaMenuItem;
		private System.Windows.Forms.ToolStripMenuItem AbreGavetaMenuItem;
		private System.Windows.Forms.ToolStripMenuItem VerificaEstadoGavetaMenuItem;
		private System.Windows.Forms.ToolStripMenuItem FechamentoCupomToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem reduçãoZToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem MapaResumoMDFMenuItem;
		private System.Windows.Forms.ToolStripMenuItem MapaResumoMenuItem;	
		private System.Windows.Forms.ToolStripMenuItem RecebimentoNãoFiscalToolStripMenuItem;	
		private System.Windows.Forms.ToolStripMenuItem nomeiaToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem inicializaToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem pathRegistryToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem RegistryDefaultMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ChequeImprimeMenuItem;
		private System.Windows.Forms.ToolStripMenuItem leiauteChequeMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ProgramarMoedaSingularMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ProgramarMoedaPluralMenuItem;
		private System.Windows.Forms.ToolStripMenuItem verificaToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem imprimeChequeToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem imprimeCopiaChequeToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem IncluiCidadeFavorecidoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem VerificarPortaVelocidadeMenuItem;
		private System.Windows.Forms.ToolStripMenuItem AbrePortaSerialMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ProgramarArredondamentoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem ProgramarTruncamentoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem comprovantesNaoFiscalToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem SuprimentoToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem SangriaToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem FundoDeCaixaToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem RecebimentoNãoFiscalToolStripMenuItem1;
		private System.Windows.Forms.ToolStripMenuItem AbreRecebimentoToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem FechaRecebimentoNaoFiscalToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem recebimentoNãoFiscalToolStripMenuItem2;
		private System.Windows.Forms.ToolStripMenuItem abreRecebimentoToolStripMenuItem1;
		private System.Windows.Forms.ToolStripMenuItem fechaRToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem AbreRelatorioGerencialMenuItem;
		private System.Windows.Forms.ToolStripMenuItem AbreRelatorioGerencialMDFMenuItem;
		private System.Windows.Forms.ToolStripMenuItem enviaTextoToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem relatorioGerencialToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem usaRelatorioGerencialMDFToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem fechaToolStripMenuItem;
		/// <summary>
		/// Multiline box, capped at 618 characters by MaxLength and hidden at startup. Its text is
		/// sent by the report and linked-receipt handlers. Several handlers set Visible to true;
		/// after startup only fechaToolStripMenuItem_Click empties it and hides it again.
		/// </summary>
		private System.Windows.Forms.TextBox txtTextoNaoFiscal;
		private System.Windows.Forms.ToolStripMenuItem FechaPortaSerialMenuItem;
		private System.Windows.Forms.ToolStripMenuItem StatusRelatorioGerencialMenuItem;
		private System.Windows.Forms.ToolStripMenuItem StatusCupomFiscalMenuItem;
		private System.Windows.Forms.ToolStripMenuItem StatusEstendidoMFDMenuItem;
		private System.Windows.Forms.ToolStripMenuItem StatusComprovanteNaoFiscalVinculadoMenuItem;
		private System.Windows.Forms.ToolStripMenuItem StatusComprovanteNaoFiscalNaoVinculadoMenuItem;
        private System.Windows.Forms.ToolStripMenuItem efetuaFormaPagamentoMFDToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem TEFMenuItem;
		private System.Windows.Forms.ToolStripMenuItem abreComprovanteNaoFiscalVinculadoToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem abreComprovanteNaoFiscalVinculadoMFDToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem usaComprovanteNaoFiscalVinculadoToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem fechaComprovanteNaoFiscalVinculadoToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem iniciaModoTEFToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem finalizaModoTEFToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem  segundaViaNaoFiscalVinculadoMFDToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem estornoNaoFiscalVinculadoMFDToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem tEFImprimirRespostaCartaoToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem tEFImprimirRespostaToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem tEFFechaRelatorioToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem tEFEsperarArquivoToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem relatorioGerencialTEFToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem usaRelatorioGerencialMFDTEFToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem fecharCupomParaToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem TotalizarEmDinheiroMenuItem;
		private System.Windows.Forms.ToolStripMenuItem TotalizarEmCartaoMenuItem;
        private System.Windows.Forms.ToolStripMenuItem completaToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem verificaZPendenteMenuItem;
        private System.Windows.Forms.ToolStripMenuItem iniciaToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem retornaIndiceTotalizadoresToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem VenderItemMenuItem;
		/// <summary>
		/// Return code of the latest wrapper call, shared by every handler. Most handlers assign it
		/// just before the analysis calls, so those calls see the handler's own result. It is
		/// public, so code outside the form can read the last value.
		/// </summary>
		public int IRetorno;
        /// <summary>
        /// Designer container for components that need disposal. InitializeComponent as shown never
        /// assigns it, so it stays null and Dispose skips it.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
		
		
		
		/// <summary>
		/// Standard form disposal. The container is disposed only when disposing is true, meaning a
		/// call from Dispose() and not from a finalizer. Form then releases the window and its
		/// child controls.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		
		///<summary>
		/// Metodo necessário para suporte do Designer 
///			- Não utilize o editor de código para modificar o conteúdo do método
		///</summary>
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.CupomFiscalMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.abrirCupomMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.VenderItemMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CancelarCupomMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CancelaItemGenericoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.TotalizarCupomMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.TotalizarEmDinheiroMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.TotalizarEmCartaoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.FechamentoCupomMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.FechamentoCupomToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.fechaCupomMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.efetuaFormaPagamentoMFDToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.fecharCupomParaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CancelaItemAnteriorMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.cupomAdicionalToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AumentaDescriçãoItemMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ReduçãoZMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.reduçãoZToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.FechamentoDiaMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.RecebimentoNãoFiscalToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AbrePortaSerialMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.iniciaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.FechaPortaSerialMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.vender10ItemToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.leiturasToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.leituraXMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.leituraParametrosMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.leituraFiscalDataMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.leituraMemoriaFiscalReducaoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.leituraMemoriaSerialDataMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.downloadMFMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DownloadMFToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DownloadMFDMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DownloadDataMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DownloadCOOMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.completaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CapturaDocumentoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CapturaCompletaMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CapturaCOOMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CapturaDataMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.statusToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.VerificaImpressoraMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.VerificaModeloMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.VersaoFirmwareMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.numeroSerieToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.NumeroSerieMFDToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.VersãoFirmwareMFDToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.VersãoDllMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.VerificarPortaVelocidadeMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.StatusRelatorioGerencialMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.StatusCupomFiscalMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.StatusEstendidoMFDMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.StatusComprovanteNaoFiscalVinculadoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.StatusComprovanteNaoFiscalNaoVinculadoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.verificaZPendenteMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.parametrizaçãoECFToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ApagaTabelaMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ApagaTabelaAliquotaMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ApagaTabelaFormaPagamentoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ApagaTabelaNomesNaoFiscaisMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ProgramarAliquotaMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ProgramaHorarioVeraoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ProgramarFormaPagamentoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.nomeiaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.NomeiaRelatorioGerencialMFDMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ProgramarOperadorMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ProgramaZautoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ProgramarArredondamentoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ProgramarTruncamentoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.funçõesSintegraToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.relatorioTipo60ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.relatorioTipo60MestreToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.relatorioTipo60AnalisticoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.relatorioTipo60AnaliticoMFDToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MapaResumoMDFMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MapaResumoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.GavetaMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AbreGavetaMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.VerificaEstadoGavetaMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.impressoraToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.RetornaCOOMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CupomFiscalToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CupomCanceladoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CupomNaoFiscalMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.IntervencaoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.GrandeTotalMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DataMovimentoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DataMovimentoUltiRZMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.retornaIndiceTotalizadoresToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.inicializaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.pathRegistryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.RegistryDefaultMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ChequeImprimeMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.leiauteChequeMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ProgramarMoedaSingularMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ProgramarMoedaPluralMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.verificaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.imprimeChequeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.imprimeCopiaChequeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.IncluiCidadeFavorecidoMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.comprovantesNaoFiscalToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SuprimentoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SangriaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.FundoDeCaixaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.RecebimentoNãoFiscalToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.AbreRecebimentoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.FechaRecebimentoNaoFiscalToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.recebimentoNãoFiscalToolStripMenuItem2 = new System.Windows.Forms.ToolStripMenuItem();
            this.abreRecebimentoToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.fechaRToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AbreRelatorioGerencialMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AbreRelatorioGerencialMDFMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.enviaTextoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.relatorioGerencialToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.usaRelatorioGerencialMDFToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.fechaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.TEFMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.abreComprovanteNaoFiscalVinculadoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.abreComprovanteNaoFiscalVinculadoMFDToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.usaComprovanteNaoFiscalVinculadoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.fechaComprovanteNaoFiscalVinculadoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.iniciaModoTEFToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.finalizaModoTEFToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.segundaViaNaoFiscalVinculadoMFDToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.estornoNaoFiscalVinculadoMFDToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tEFImprimirRespostaCartaoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tEFImprimirRespostaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tEFEsperarArquivoToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.relatorioGerencialTEFToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.usaRelatorioGerencialMFDTEFToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tEFFechaRelatorioToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.lblResposta = new System.Windows.Forms.Label();
            this.lblMensagem = new System.Windows.Forms.Label();
            this.txtTextoNaoFiscal = new System.Windows.Forms.TextBox();
            this.menuStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.CupomFiscalMenuItem,
            this.leiturasToolStripMenuItem,
            this.statusToolStripMenuItem,
            this.parametrizaçãoECFToolStripMenuItem,
            this.funçõesSintegraToolStripMenuItem,
            this.GavetaMenuItem,
            this.impressoraToolStripMenuItem,
            this.inicializaToolStripMenuItem,
            this.ChequeImprimeMenuItem,
            this.comprovantesNaoFiscalToolStripMenuItem,
            this.TEFMenuItem});
            this.menuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow;
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Margin = new System.Windows.Forms.Padding(1);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Padding = new System.Windows.Forms.Padding(1);
            this.menuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional;
            this.menuStrip1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.menuStrip1.ShowItemToolTips = true;
            this.menuStrip1.Size = new System.Drawing.Size(602, 38);
            this.menuStrip1.TabIndex = 0;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // CupomFiscalMenuItem
            // 
            this.CupomFiscalMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.abrirCupomMenu,
            this.VenderItemMenuItem,
            this.CancelarCupomMenuItem,
            this.CancelaItemGenericoMenuItem,
            this.TotalizarCupomMenuItem,
            this.FechamentoCupomMenuItem,
            this.CancelaItemAnteriorMenuItem,
            this.cupomAdicionalToolStripMenuItem,
            this.AumentaDescriçãoItemMenuItem,
            this.ReduçãoZMenuItem,
            this.RecebimentoNãoFiscalToolStripMenuItem,
            this.AbrePortaSerialMenuItem,
            this.iniciaToolStripMenuItem,
            this.FechaPortaSerialMenuItem,
            this.vender10ItemToolStripMenuItem});
            this.CupomFiscalMenuItem.Name = "CupomFiscalMenuItem";
            this.CupomFiscalMenuItem.Size = new System.Drawing.Size(81, 17);
            this.CupomFiscalMenuItem.Text = "&Cupom Fiscal";
            // 
            // abrirCupomMenu
            // 
            this.abrirCupomMenu.Name = "abrirCupomMenu";
            this.abrirCupomMenu.Size = new System.Drawing.Size(202, 22);
            this.abrirCupomMenu.Text = "Abrir Cupom";
            this.abrirCupomMenu.Click += new System.EventHandler(this.abrirCupomMenu_Click);
            // 
            // VenderItemMenuItem
            // 
            this.VenderItemMenuItem.Name = "VenderItemMenuItem";
            this.VenderItemMenuItem.Size = new System.Drawing.Size(202, 22);
            this.VenderItemMenuItem.Text = "Vender Item";
            this.VenderItemMenuItem.Click += new System.EventHandler(this.VenderItemMenuItem_Click);
            // 
            // CancelarCupomMenuItem
            // 
            this.CancelarCupomMenuItem.Name = "CancelarCupomMenuItem";
            this.CancelarCupomMenuItem.Size = new System.Drawing.Size(202, 22);
            this.CancelarCupomMenuItem.Text = "Cancelar Cupom";
            this.CancelarCupomMenuItem.Click += new System.EventHandler(this.CancelarCupomMenuItem_Click);
            // 
            // CancelaItemGenericoMenuItem
            // 
            this.CancelaItemGenericoMenuItem.Name = "CancelaItemGenericoMenuItem";
            this.CancelaItemGenericoMenuItem.Size = new System.Drawing.Size(202, 22);
            this.CancelaItemGenericoMenuItem.Text = "Cancela Item Generico";
            this.CancelaItemGenericoMenuItem.Click += new System.EventHandler(this.CancelaItemGenericoMenuItem_Click);
            // 
            // TotalizarCupomMenuItem
            // 
            this.TotalizarCupomMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.TotalizarEmDinheiroMenuItem,
            this.TotalizarEmCartaoMenuItem});
            this.TotalizarCupomMenuItem.Name = "TotalizarCupomMenuItem";
            this.TotalizarCupomMenuItem.Size = new System.Drawing.Size(202, 22);
            this.TotalizarCupomMenuItem.Text = "&Totalizar Cupom";
            // 
            // TotalizarEmDinheiroMenuItem
            // 
            this.TotalizarEmDinheiroMenuItem.Name = "TotalizarEmDinheiroMenuItem";
            this.TotalizarEmDinheiroMenuItem.Size = new System.Drawing.Size(213, 22);
            this.TotalizarEmDinheiroMenuItem.Text = "Totalizar em Dinheiro";
            this.TotalizarEmDinheiroMenuItem.Click += new System.EventHandler(this.TotalizarEmDinheiroMenuItem_Click);
            // 
            // TotalizarEmCartaoMenuItem
            // 
            this.TotalizarEmCartaoMenuItem.Name = "TotalizarEmCartaoMenuItem";
            this.TotalizarEmCartaoMenuItem.Size = new System.Drawing.Size(213, 22);
            this.TotalizarEmCartaoMenuItem.Text = "Totalizar em Cartão p/ TEF";
            this.TotalizarEmCartaoMenuItem.Click += new System.EventHandler(this.TotalizarEmCartaoMenuItem_Click);
            // 
            // FechamentoCupomMenuItem
            // 
            this.FechamentoCupomMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.FechamentoCupomToolStripMenuItem,
            this.fechaCupomMenuItem1,
            this.efetuaFormaPagamentoMFDToolStripMenuItem,
            this.fecharCupomParaToolStripMenuItem});
            this.FechamentoCupomMenuItem.Name = "FechamentoCupomMenuItem";
            this.FechamentoCupomMenuItem.Size = new System.Drawing.Size(202, 22);
            this.FechamentoCupomMenuItem.Text = "&Fechamento Cupom";
            // 
            // FechamentoCupomToolStripMenuItem
            // 
            this.FechamentoCupomToolStripMenuItem.Name = "FechamentoCupomToolStripMenuItem";
            this.FechamentoCupomToolStripMenuItem.Size = new System.Drawing.Size(270, 22);
            this.FechamentoCupomToolStripMenuItem.Text = "Fechamento Cupom (Simples)";
            this.FechamentoCupomToolStripMenuItem.Click += new System.EventHandler(this.FechamentoCupomToolStripMenuItem_Click);
            // 
            // fechaCupomMenuItem1
            // 
            this.fechaCupomMenuItem1.Name = "fechaCupomMenuItem1";
            this.fechaCupomMenuItem1.Size = new System.Drawing.Size(270, 22);
            this.fechaCupomMenuItem1.Text = "Fecha Cupom sem Totalizar";
            this.fechaCupomMenuItem1.Click += new System.EventHandler(this.fechaCupomMenuItem1_Click);
            // 
            // efetuaFormaPagamentoMFDToolStripMenuItem
            // 
            this.efetuaFormaPagamentoMFDToolStripMenuItem.Name = "efetuaFormaPagamentoMFDToolStripMenuItem";
            this.efetuaFormaPagamentoMFDToolStripMenuItem.Size = new System.Drawing.Size(270, 22);
            this.efetuaFormaPagamentoMFDToolStripMenuItem.Text = "Totaliza depois Fecha Cupom (Simples)";
            this.efetuaFormaPagamentoMFDToolStripMenuItem.Click += new System.EventHandler(this.efetuaFormaPagamentoMFDToolStripMenuItem_Click);
            // 
            // fecharCupomParaToolStripMenuItem
            // 
            this.fecharCupomParaToolStripMenuItem.Name = "fecharCupomParaToolStripMenuItem";
            this.fecharCupomParaToolStripMenuItem.Size = new System.Drawing.Size(270, 22);
            this.fecharCupomParaToolStripMenuItem.Text = "Fechar e Emitir TEF";
            this.fecharCupomParaToolStripMenuItem.Click += new System.EventHandler(this.fecharCupomParaToolStripMenuItem_Click);
            // 
            // CancelaItemAnteriorMenuItem
            // 
            this.CancelaItemAnteriorMenuItem.Name = "CancelaItemAnteriorMenuItem";
            this.CancelaItemAnteriorMenuItem.Size = new System.Drawing.Size(202, 22);
            this.CancelaItemAnteriorMenuItem.Text = "Cancela Item Anterior";
            this.CancelaItemAnteriorMenuItem.Click += new System.EventHandler(this.CancelaItemAnteriorMenuItem_Click);
            // 
            // cupomAdicionalToolStripMenuItem
            // 
            this.cupomAdicionalToolStripMenuItem.Name = "cupomAdicionalToolStripMenuItem";
            this.cupomAdicionalToolStripMenuItem.Size = new System.Drawing.Size(202, 22);
            this.cupomAdicionalToolStripMenuItem.Text = "Cupom Adicional";
            this.cupomAdicionalToolStripMenuItem.Click += new System.EventHandler(this.cupomAdicionalToolStripMenuItem_Click);
            // 
            // AumentaDescriçãoItemMenuItem
            // 
            this.AumentaDescriçãoItemMenuItem.Name = "AumentaDescriçãoItemMenuItem";
            this.AumentaDescriçãoItemMenuItem.Size = new System.Drawing.Size(202, 22);
            this.AumentaDescriçãoItemMenuItem.Text = "Aumenta Descrição Item";
            this.AumentaDescriçãoItemMenuItem.Click += new System.EventHandler(this.AumentaDescriçãoItemMenuItem_Click);
            // 
            // ReduçãoZMenuItem
            // 
            this.ReduçãoZMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.reduçãoZToolStripMenuItem,
            this.FechamentoDiaMenuItem});
            this.ReduçãoZMenuItem.Name = "ReduçãoZMenuItem";
            this.ReduçãoZMenuItem.Size = new System.Drawing.Size(202, 22);
            this.ReduçãoZMenuItem.Text = "&ReduçãoZ";
            // 
            // reduçãoZToolStripMenuItem
            // 
            this.reduçãoZToolStripMenuItem.Name = "reduçãoZToolStripMenuItem";
            this.reduçãoZToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.reduçãoZToolStripMenuItem.Text = "ReduçãoZ";
            this.reduçãoZToolStripMenuItem.Click += new System.EventHandler(this.reduçãoZToolStripMenuItem_Click);
            // 
            // FechamentoDiaMenuItem
            // 
            this.FechamentoDiaMenuItem.Name = "FechamentoDiaMenuItem";
            this.FechamentoDiaMenuItem.Size = new System.Drawing.Size(162, 22);
            this.FechamentoDiaMenuItem.Text = "Fechamento Dia";
            // 
            // RecebimentoNãoFiscalToolStripMenuItem
            // 
            this.RecebimentoNãoFiscalToolStripMenuItem.Name = "RecebimentoNãoFiscalToolStripMenuItem";
            this.RecebimentoNãoFiscalToolStripMenuItem.Size = new System.Drawing.Size(202, 22);
            this.RecebimentoNãoFiscalToolStripMenuItem.Text = "Recebimento Não Fiscal";
            this.RecebimentoNãoFiscalToolStripMenuItem.Click += new System.EventHandler(this.RecebimentoNãoFiscalToolStripMenuItem_Click);
            // 
            // AbrePortaSerialMenuItem
            // 
            this.AbrePortaSerialMenuItem.Name = "AbrePortaSerialMenuItem";
            this.AbrePortaSerialMenuItem.Size = new System.Drawing.Size(202, 22);
            this.AbrePortaSerialMenuItem.Text = "AbrePortaSerial";
            this.AbrePortaSerialMenuItem.Click += new System.EventHandler(this.AbrePortaSerialMenuItem_Click);
            // 
            // iniciaToolStripMenuItem
            // 
            this.iniciaToolStripMenuItem.Name = "iniciaToolStripMenuItem";
            this.iniciaToolStripMenuItem.Size = new System.Drawing.Size(202, 22);
            this.iniciaToolStripMenuItem.Text = "IniciaFechamento";
            this.iniciaToolStripMenuItem.Click += new System.EventHandler(this.iniciaToolStripMenuItem_Click);
            // 
            // FechaPortaSerialMenuItem
            // 
            this.FechaPortaSerialMenuItem.Name = "FechaPortaSerialMenuItem";
            this.FechaPortaSerialMenuItem.Size = new System.Drawing.Size(202, 22);
            this.FechaPortaSerialMenuItem.Text = "FechaPortaSerial";
            this.FechaPortaSerialMenuItem.Click += new System.EventHandler(this.FechaPortaSerialMenuItem_Click);
            // 
            // vender10ItemToolStripMenuItem
            // 
            this.vender10ItemToolStripMenuItem.Checked = true;
            this.vender10ItemToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked;
            this.vender10ItemToolStripMenuItem.Name = "vender10ItemToolStripMenuItem";
            this.vender10ItemToolStripMenuItem.Size = new System.Drawing.Size(202, 22);
            this.vender10ItemToolStripMenuItem.Text = "Vender 10  Item";
            this.vender10ItemToolStripMenuItem.Click += new System.EventHandler(this.vender10ItemToolStripMenuItem_Click);
            // 
            // leiturasToolStripMenuItem
            // 
            this.leiturasToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.leituraXMenuItem,
            this.leituraParametrosMenuItem,
            this.leituraFiscalDataMenuItem,
            this.leituraMemoriaFiscalReducaoMenuItem,
            this.leituraMemoriaSerialDataMenuItem,
            this.downloadMFMenuItem,
            this.CapturaDocumentoMenuItem});
            this.leiturasToolStripMenuItem.Name = "leiturasToolStripMenuItem";
            this.leiturasToolStripMenuItem.Size = new System.Drawing.Size(57, 17);
            this.leiturasToolStripMenuItem.Text = "&Leituras";
            // 
            // leituraXMenuItem
            // 
            this.leituraXMenuItem.Name = "leituraXMenuItem";
            this.leituraXMenuItem.Size = new System.Drawing.Size(226, 22);
            this.leituraXMenuItem.Text = "LeituraX";
            this.leituraXMenuItem.Click += new System.EventHandler(this.leituraXMenuItem_Click);
            // 
            // leituraParametrosMenuItem
            // 
            this.leituraParametrosMenuItem.Name = "leituraParametrosMenuItem";
            this.leituraParametrosMenuItem.Size = new System.Drawing.Size(226, 22);
            this.leituraParametrosMenuItem.Text = "Leitura Parametros";
            this.leituraParametrosMenuItem.Click += new System.EventHandler(this.leituraParametrosMenuItem_Click);
            // 
            // leituraFiscalDataMenuItem
            // 
            this.leituraFiscalDataMenuItem.Name = "leituraFiscalDataMenuItem";
            this.leituraFiscalDataMenuItem.Size = new System.Drawing.Size(226, 22);
            this.leituraFiscalDataMenuItem.Text = "LeituraFiscalData";
            this.leituraFiscalDataMenuItem.Click += new System.EventHandler(this.leituraFiscalDataMenuItem_Click);
            // 
            // leituraMemoriaFiscalReducaoMenuItem
            // 
            this.leituraMemoriaFiscalReducaoMenuItem.Name = "leituraMemoriaFiscalReducaoMenuItem";
            this.leituraMemoriaFiscalReducaoMenuItem.Size = new System.Drawing.Size(226, 22);
            this.leituraMemoriaFiscalReducaoMenuItem.Text = "LeituraMemoriaFiscalRedução";
            this.leituraMemoriaFiscalReducaoMenuItem.Click += new System.EventHandler(this.leituraMemoriaFiscalReducaoMenuItem_Click);
            // 
            // leituraMemoriaSerialDataMenuItem
            // 
            this.leituraMemoriaSerialDataMenuItem.Name = "leituraMemoriaSerialDataMenuItem";
            this.leituraMemoriaSerialDataMenuItem.Size = new System.Drawing.Size(226, 22);
            this.leituraMemoriaSerialDataMenuItem.Text = "LeituraMemoriaSerialData";
            this.leituraMemoriaSerialDataMenuItem.Click += new System.EventHandler(this.leituraMemoriaSerialDataMenuItem_Click);
            // 
            // downloadMFMenuItem
            // 
            this.downloadMFMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.DownloadMFToolStripMenuItem,
            this.DownloadMFDMenuItem});
            this.downloadMFMenuItem.Name = "downloadMFMenuItem";
            this.downloadMFMenuItem.Size = new System.Drawing.Size(226, 22);
            this.downloadMFMenuItem.Text = "&DownloadMF";
            // 
            // DownloadMFToolStripMenuItem
            // 
            this.DownloadMFToolStripMenuItem.Name = "DownloadMFToolStripMenuItem";
            this.DownloadMFToolStripMenuItem.Size = new System.Drawing.Size(153, 22);
            this.DownloadMFToolStripMenuItem.Text = "DownloadMF";
            this.DownloadMFToolStripMenuItem.Click += new System.EventHandler(this.DownloadMFToolStripMenuItem_Click);
            // 
            // DownloadMFDMenuItem
            // 
            this.DownloadMFDMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.DownloadDataMenuItem,
            this.DownloadCOOMenuItem,
            this.completaToolStripMenuItem});
            this.DownloadMFDMenuItem.Name = "DownloadMFDMenuItem";
            this.DownloadMFDMenuItem.Size = new System.Drawing.Size(153, 22);
            this.DownloadMFDMenuItem.Text = "DownloadMFD";
            // 
            // DownloadDataMenuItem
            // 
            this.DownloadDataMenuItem.Name = "DownloadDataMenuItem";
            this.DownloadDataMenuItem.Size = new System.Drawing.Size(130, 22);
            this.DownloadDataMenuItem.Text = "Data";
            this.DownloadDataMenuItem.Click += new System.EventHandler(this.DownloadDataMenuItem_Click);
            // 
            // DownloadCOOMenuItem
            // 
            this.DownloadCOOMenuItem.Name = "DownloadCOOMenuItem";
            this.DownloadCOOMenuItem.Size = new System.Drawing.Size(130, 22);
            this.DownloadCOOMenuItem.Text = "COO";
            this.DownloadCOOMenuItem.Click += new System.EventHandler(this.DownloadCOOMenuItem_Click);
            // 
            // completaToolStripMenuItem
            // 
            this.completaToolStripMenuItem.Name = "completaToolStripMenuItem";
            this.completaToolStripMenuItem.Size = new System.Drawing.Size(130, 22);
            this.completaToolStripMenuItem.Text = "Completa";
            this.completaToolStripMenuItem.Click += new System.EventHandler(this.completaToolStripMenuItem_Click);
            // 
            // CapturaDocumentoMenuItem
            // 
            this.CapturaDocumentoMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.CapturaCompletaMenuItem,
            this.CapturaCOOMenuItem,
            this.CapturaDataMenuItem});
            this.CapturaDocumentoMenuItem.Name = "CapturaDocumentoMenuItem";
            this.CapturaDocumentoMenuItem.Size = new System.Drawing.Size(226, 22);
            this.CapturaDocumentoMenuItem.Text = "&CapturaDocumentos";
            // 
            // CapturaCompletaMenuItem
            // 
            this.CapturaCompletaMenuItem.Name = "CapturaCompletaMenuItem";
            this.CapturaCompletaMenuItem.Size = new System.Drawing.Size(130, 22);
            this.CapturaCompletaMenuItem.Text = "Completa";
            this.CapturaCompletaMenuItem.Click += new System.EventHandler(this.CapturaCompletaMenuItem_Click);
            // 
            // CapturaCOOMenuItem
            // 
            this.CapturaCOOMenuItem.Name = "CapturaCOOMenuItem";
            this.CapturaCOOMenuItem.Size = new System.Drawing.Size(130, 22);
            this.CapturaCOOMenuItem.Text = "COO";
            this.CapturaCOOMenuItem.Click += new System.EventHandler(this.CapturaCOOMenuItem_Click);
            // 
            // CapturaDataMenuItem
            // 
            this.CapturaDataMenuItem.Name = "CapturaDataMenuItem";
            this.CapturaDataMenuItem.Size = new System.Drawing.Size(130, 22);
            this.CapturaDataMenuItem.Text = "Data";
            this.CapturaDataMenuItem.Click += new System.EventHandler(this.CapturaDataMenuItem_Click);
            // 
            // statusToolStripMenuItem
            // 
            this.statusToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.VerificaImpressoraMenuItem,
            this.VerificaModeloMenuItem,
            this.VersaoFirmwareMenuItem,
            this.numeroSerieToolStripMenuItem,
            this.NumeroSerieMFDToolStripMenuItem,
            this.VersãoFirmwareMFDToolStripMenuItem,
            this.VersãoDllMenuItem,
            this.VerificarPortaVelocidadeMenuItem,
            this.StatusRelatorioGerencialMenuItem,
            this.StatusCupomFiscalMenuItem,
            this.StatusEstendidoMFDMenuItem,
            this.StatusComprovanteNaoFiscalVinculadoMenuItem,
            this.StatusComprovanteNaoFiscalNaoVinculadoMenuItem,
            this.verificaZPendenteMenuItem});
            this.statusToolStripMenuItem.Name = "statusToolStripMenuItem";
            this.statusToolStripMenuItem.Size = new System.Drawing.Size(107, 17);
            this.statusToolStripMenuItem.Text = "&Status Impressora";
            // 
            // VerificaImpressoraMenuItem
            // 
            this.VerificaImpressoraMenuItem.Name = "VerificaImpressoraMenuItem";
            this.VerificaImpressoraMenuItem.Size = new System.Drawing.Size(290, 22);
            this.VerificaImpressoraMenuItem.Text = "Verifica Impressora";
            this.VerificaImpressoraMenuItem.Click += new System.EventHandler(this.VerificaImpressoraMenuItem_Click);
            // 
            // VerificaModeloMenuItem
            // 
            this.VerificaModeloMenuItem.Name = "VerificaModeloMenuItem";
            this.VerificaModeloMenuItem.Size = new System.Drawing.Size(290, 22);
            this.VerificaModeloMenuItem.Text = "Verifica Tipo ECF";
            this.VerificaModeloMenuItem.Click += new System.EventHandler(this.VerificaModeloMenuItem_Click);
            // 
            // VersaoFirmwareMenuItem
            // 
            this.VersaoFirmwareMenuItem.Name = "VersaoFirmwareMenuItem";
            this.VersaoFirmwareMenuItem.Size = new System.Drawing.Size(290, 22);
            this.VersaoFirmwareMenuItem.Text = "Versao Firmware";
            this.VersaoFirmwareMenuItem.Click += new System.EventHandler(this.VersaoFirmwareMenuItem_Click);
            // 
            // numeroSerieToolStripMenuItem
            // 
            this.numeroSerieToolStripMenuItem.Name = "numeroSerieToolStripMenuItem";
            this.numeroSerieToolStripMenuItem.Size = new System.Drawing.Size(290, 22);
            this.numeroSerieToolStripMenuItem.Text = "Numero Serie";
            this.numeroSerieToolStripMenuItem.Click += new System.EventHandler(this.numeroSerieToolStripMenuItem_Click);
            // 
            // NumeroSerieMFDToolStripMenuItem
            // 
            this.NumeroSerieMFDToolStripMenuItem.Name = "NumeroSerieMFDToolStripMenuItem";
            this.NumeroSerieMFDToolStripMenuItem.Size = new System.Drawing.Size(290, 22);
            this.NumeroSerieMFDToolStripMenuItem.Text = "Numero Serie MFD";
            this.NumeroSerieMFDToolStripMenuItem.Click += new System.EventHandler(this.NumeroSerieMFDToolStripMenuItem_Click);
            // 
            // VersãoFirmwareMFDToolStripMenuItem
            // 
            this.VersãoFirmwareMFDToolStripMenuItem.Name = "VersãoFirmwareMFDToolStripMenuItem";
            this.VersãoFirmwareMFDToolStripMenuItem.Size = new System.Drawing.Size(290, 22);
            this.VersãoFirmwareMFDToolStripMenuItem.Text = "Versão FirmwareMFD";
            this.VersãoFirmwareMFDToolStripMenuItem.Click += new System.EventHandler(this.VersãoFirmwareMFDToolStripMenuItem_Click);
            // 
            // VersãoDllMenuItem
            // 
            this.VersãoDllMenuItem.Name = "VersãoDllMenuItem";
            this.VersãoDllMenuItem.Size = new System.Drawing.Size(290, 22);
            this.VersãoDllMenuItem.Text = "Versão dll";
            this.VersãoDllMenuItem.Click += new System.EventHandler(this.VersãoDllMenuItem_Click);
            // 
            // VerificarPortaVelocidadeMenuItem
            // 
            this.VerificarPortaVelocidadeMenuItem.Name = "VerificarPortaVelocidadeMenuItem";
            this.VerificarPortaVelocidadeMenuItem.Size = new System.Drawing.Size(290, 22);
            this.VerificarPortaVelocidadeMenuItem.Text = "VerificarPortaVelocidade";
            this.VerificarPortaVelocidadeMenuItem.Click += new System.EventHandler(this.VerificarPortaVelocidadeMenuItem_Click);
            // 
            // StatusRelatorioGerencialMenuItem
            // 
            this.StatusRelatorioGerencialMenuItem.Name = "StatusRelatorioGerencialMenuItem";
            this.StatusRelatorioGerencialMenuItem.Size = new System.Drawing.Size(290, 22);
            this.StatusRelatorioGerencialMenuItem.Text = "StatusRelatorioGerencial";
            this.StatusRelatorioGerencialMenuItem.Click += new System.EventHandler(this.StatusRelatorioGerencialMenuItem_Click);
            // 
            // StatusCupomFiscalMenuItem
            // 
            this.StatusCupomFiscalMenuItem.Name = "StatusCupomFiscalMenuItem";
            this.StatusCupomFiscalMenuItem.Size = new System.Drawing.Size(290, 22);
            this.StatusCupomFiscalMenuItem.Text = "StatusCupomFiscal";
            this.StatusCupomFiscalMenuItem.Click += new System.EventHandler(this.StatusCupomFiscalMenuItem_Click);
            // 
            // StatusEstendidoMFDMenuItem
            // 
            this.StatusEstendidoMFDMenuItem.Name = "StatusEstendidoMFDMenuItem";
            this.StatusEstendidoMFDMenuItem.Size = new System.Drawing.Size(290, 22);
            this.StatusEstendidoMFDMenuItem.Text = "StatusEstendidoMFD";
            // 
            // StatusComprovanteNaoFiscalVinculadoMenuItem
            // 
            this.StatusComprovanteNaoFiscalVinculadoMenuItem.Name = "StatusComprovanteNaoFiscalVinculadoMenuItem";
            this.StatusComprovanteNaoFiscalVinculadoMenuItem.Size = new System.Drawing.Size(290, 22);
            this.StatusComprovanteNaoFiscalVinculadoMenuItem.Text = "StatusComprovanteNaoFiscalVinculado";
            // 
            // StatusComprovanteNaoFiscalNaoVinculadoMenuItem
            // 
            this.StatusComprovanteNaoFiscalNaoVinculadoMenuItem.Name = "StatusComprovanteNaoFiscalNaoVinculadoMenuItem";
            this.StatusComprovanteNaoFiscalNaoVinculadoMenuItem.Size = new System.Drawing.Size(290, 22);
            this.StatusComprovanteNaoFiscalNaoVinculadoMenuItem.Text = "StatusComprovanteNaoFiscalNaoVinculado";
            // 
            // verificaZPendenteMenuItem
            // 
            this.verificaZPendenteMenuItem.Name = "verificaZPendenteMenuItem";
            this.verificaZPendenteMenuItem.Size = new System.Drawing.Size(290, 22);
            this.verificaZPendenteMenuItem.Text = "Verifica Z Pendente";
            this.verificaZPendenteMenuItem.Click += new System.EventHandler(this.verificaZPendenteMenuItem_Click);
            // 
            // parametrizaçãoECFToolStripMenuItem
            // 
            this.parametrizaçãoECFToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ApagaTabelaMenuItem,
            this.ApagaTabelaAliquotaMenuItem,
            this.ApagaTabelaFormaPagamentoMenuItem,
            this.ApagaTabelaNomesNaoFiscaisMenuItem,
            this.ProgramarAliquotaMenuItem,
            this.ProgramaHorarioVeraoMenuItem,
            this.ProgramarFormaPagamentoMenuItem,
            this.nomeiaToolStripMenuItem,
            this.NomeiaRelatorioGerencialMFDMenuItem,
            this.ProgramarOperadorMenuItem,
            this.ProgramaZautoMenuItem,
            this.ProgramarArredondamentoMenuItem,
            this.ProgramarTruncamentoMenuItem});
            this.parametrizaçãoECFToolStripMenuItem.Name = "parametrizaçãoECFToolStripMenuItem";
            this.parametrizaçãoECFToolStripMenuItem.Size = new System.Drawing.Size(115, 17);
            this.parametrizaçãoECFToolStripMenuItem.Text = "&Parametrização ECF";
            // 
            // ApagaTabelaMenuItem
            // 
            this.ApagaTabelaMenuItem.Name = "ApagaTabelaMenuItem";
            this.ApagaTabelaMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ApagaTabelaMenuItem.Text = "ApagaTabelaRelatorioGerencial";
            this.ApagaTabelaMenuItem.Click += new System.EventHandler(this.ApagaTabelaMenuItem_Click);
            // 
            // ApagaTabelaAliquotaMenuItem
            // 
            this.ApagaTabelaAliquotaMenuItem.Name = "ApagaTabelaAliquotaMenuItem";
            this.ApagaTabelaAliquotaMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ApagaTabelaAliquotaMenuItem.Text = "ApagaTabelaAliquotas";
            this.ApagaTabelaAliquotaMenuItem.Click += new System.EventHandler(this.ApagaTabelaAliquotaMenuItem_Click);
            // 
            // ApagaTabelaFormaPagamentoMenuItem
            // 
            this.ApagaTabelaFormaPagamentoMenuItem.Name = "ApagaTabelaFormaPagamentoMenuItem";
            this.ApagaTabelaFormaPagamentoMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ApagaTabelaFormaPagamentoMenuItem.Text = "ApagaTabelaFormaPagamento";
            this.ApagaTabelaFormaPagamentoMenuItem.Click += new System.EventHandler(this.ApagaTabelaFormaPagamentoMenuItem_Click);
            // 
            // ApagaTabelaNomesNaoFiscaisMenuItem
            // 
            this.ApagaTabelaNomesNaoFiscaisMenuItem.Name = "ApagaTabelaNomesNaoFiscaisMenuItem";
            this.ApagaTabelaNomesNaoFiscaisMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ApagaTabelaNomesNaoFiscaisMenuItem.Text = "ApagaTabelaNomesNaoFiscais";
            this.ApagaTabelaNomesNaoFiscaisMenuItem.Click += new System.EventHandler(this.ApagaTabelaNomesNaoFiscaisMenuItem_Click);
            // 
            // ProgramarAliquotaMenuItem
            // 
            this.ProgramarAliquotaMenuItem.Name = "ProgramarAliquotaMenuItem";
            this.ProgramarAliquotaMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ProgramarAliquotaMenuItem.Text = "ProgramarAliquota";
            this.ProgramarAliquotaMenuItem.Click += new System.EventHandler(this.ProgramarAliquotaMenuItem_Click);
            // 
            // ProgramaHorarioVeraoMenuItem
            // 
            this.ProgramaHorarioVeraoMenuItem.Name = "ProgramaHorarioVeraoMenuItem";
            this.ProgramaHorarioVeraoMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ProgramaHorarioVeraoMenuItem.Text = "ProgramaHorarioVerao";
            this.ProgramaHorarioVeraoMenuItem.Click += new System.EventHandler(this.ProgramaHorarioVeraoMenuItem_Click);
            // 
            // ProgramarFormaPagamentoMenuItem
            // 
            this.ProgramarFormaPagamentoMenuItem.Name = "ProgramarFormaPagamentoMenuItem";
            this.ProgramarFormaPagamentoMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ProgramarFormaPagamentoMenuItem.Text = "ProgramarFormaPagamento";
            this.ProgramarFormaPagamentoMenuItem.Click += new System.EventHandler(this.ProgramarFormaPagamentoMenuItem_Click);
            // 
            // nomeiaToolStripMenuItem
            // 
            this.nomeiaToolStripMenuItem.Name = "nomeiaToolStripMenuItem";
            this.nomeiaToolStripMenuItem.Size = new System.Drawing.Size(267, 22);
            this.nomeiaToolStripMenuItem.Text = "ProgramaTotalizadorNãoSujeito  ICMS";
            this.nomeiaToolStripMenuItem.Click += new System.EventHandler(this.nomeiaToolStripMenuItem_Click);
            // 
            // NomeiaRelatorioGerencialMFDMenuItem
            // 
            this.NomeiaRelatorioGerencialMFDMenuItem.Name = "NomeiaRelatorioGerencialMFDMenuItem";
            this.NomeiaRelatorioGerencialMFDMenuItem.Size = new System.Drawing.Size(267, 22);
            this.NomeiaRelatorioGerencialMFDMenuItem.Text = "NomeiaRelatorioGerencialMFD";
            this.NomeiaRelatorioGerencialMFDMenuItem.Click += new System.EventHandler(this.NomeiaRelatorioGerencialMFDMenuItem_Click);
            // 
            // ProgramarOperadorMenuItem
            // 
            this.ProgramarOperadorMenuItem.Name = "ProgramarOperadorMenuItem";
            this.ProgramarOperadorMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ProgramarOperadorMenuItem.Text = "Programar Operador";
            this.ProgramarOperadorMenuItem.Click += new System.EventHandler(this.ProgramarOperadorMenuItem_Click);
            // 
            // ProgramaZautoMenuItem
            // 
            this.ProgramaZautoMenuItem.Name = "ProgramaZautoMenuItem";
            this.ProgramaZautoMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ProgramaZautoMenuItem.Text = "Programa Zauto";
            this.ProgramaZautoMenuItem.Click += new System.EventHandler(this.ProgramaZautoMenuItem_Click);
            // 
            // ProgramarArredondamentoMenuItem
            // 
            this.ProgramarArredondamentoMenuItem.Name = "ProgramarArredondamentoMenuItem";
            this.ProgramarArredondamentoMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ProgramarArredondamentoMenuItem.Text = "ProgramarArredondamento";
            this.ProgramarArredondamentoMenuItem.Click += new System.EventHandler(this.ProgramarArredondamentoMenuItem_Click);
            // 
            // ProgramarTruncamentoMenuItem
            // 
            this.ProgramarTruncamentoMenuItem.Name = "ProgramarTruncamentoMenuItem";
            this.ProgramarTruncamentoMenuItem.Size = new System.Drawing.Size(267, 22);
            this.ProgramarTruncamentoMenuItem.Text = "ProgramarTrucamento";
            this.ProgramarTruncamentoMenuItem.Click += new System.EventHandler(this.ProgramarTruncamentoMenuItem_Click);
            // 
            // funçõesSintegraToolStripMenuItem
            // 
            this.funçõesSintegraToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.relatorioTipo60ToolStripMenuItem,
            this.relatorioTipo60MestreToolStripMenuItem,
            this.relatorioTipo60AnalisticoToolStripMenuItem,
            this.relatorioTipo60AnaliticoMFDToolStripMenuItem,
            this.MapaResumoMDFMenuItem,
            this.MapaResumoMenuItem});
            this.funçõesSintegraToolStripMenuItem.Name = "funçõesSintegraToolStripMenuItem";
            this.funçõesSintegraToolStripMenuItem.Size = new System.Drawing.Size(102, 17);
            this.funçõesSintegraToolStripMenuItem.Text = "&Funções Sintegra";
            // 
            // relatorioTipo60ToolStripMenuItem
            // 
            this.relatorioTipo60ToolStripMenuItem.Name = "relatorioTipo60ToolStripMenuItem";
            this.relatorioTipo60ToolStripMenuItem.Size = new System.Drawing.Size(233, 22);
            this.relatorioTipo60ToolStripMenuItem.Text = "Relatorio Tipo 60";
            this.relatorioTipo60ToolStripMenuItem.Click += new System.EventHandler(this.relatorioTipo60ToolStripMenuItem_Click);
            // 
            // relatorioTipo60MestreToolStripMenuItem
            // 
            this.relatorioTipo60MestreToolStripMenuItem.Name = "relatorioTipo60MestreToolStripMenuItem";
            this.relatorioTipo60MestreToolStripMenuItem.Size = new System.Drawing.Size(233, 22);
            this.relatorioTipo60MestreToolStripMenuItem.Text = "Relatorio Tipo 60 Mestre";
            this.relatorioTipo60MestreToolStripMenuItem.Click += new System.EventHandler(this.relatorioTipo60MestreToolStripMenuItem_Click);
            // 
            // relatorioTipo60AnalisticoToolStripMenuItem
            // 
            this.relatorioTipo60AnalisticoToolStripMenuItem.Name = "relatorioTipo60AnalisticoToolStripMenuItem";
            this.relatorioTipo60AnalisticoToolStripMenuItem.Size = new System.Drawing.Size(233, 22);
            this.relatorioTipo60AnalisticoToolStripMenuItem.Text = "Relatorio Tipo 60 Analitico";
            this.relatorioTipo60AnalisticoToolStripMenuItem.Click += new System.EventHandler(this.relatorioTipo60AnalisticoToolStripMenuItem_Click);
            // 
            // relatorioTipo60AnaliticoMFDToolStripMenuItem
            // 
            this.relatorioTipo60AnaliticoMFDToolStripMenuItem.Name = "relatorioTipo60AnaliticoMFDToolStripMenuItem";
            this.relatorioTipo60AnaliticoMFDToolStripMenuItem.Size = new System.Drawing.Size(233, 22);
            this.relatorioTipo60AnaliticoMFDToolStripMenuItem.Text = "Relatorio Tipo 60 Analitico MFD";
            this.relatorioTipo60AnaliticoMFDToolStripMenuItem.Click += new System.EventHandler(this.relatorioTipo60AnaliticoMFDToolStripMenuItem_Click);
            // 
            // MapaResumoMDFMenuItem
            // 
            this.MapaResumoMDFMenuItem.Name = "MapaResumoMDFMenuItem";
            this.MapaResumoMDFMenuItem.Size = new System.Drawing.Size(233, 22);
            this.MapaResumoMDFMenuItem.Text = "Mapa ResumoMDF";
            this.MapaResumoMDFMenuItem.Click += new System.EventHandler(this.MapaResumoMDFMenuItem_Click);
            // 
            // MapaResumoMenuItem
            // 
            this.MapaResumoMenuItem.Name = "MapaResumoMenuItem";
            this.MapaResumoMenuItem.Size = new System.Drawing.Size(233, 22);
            this.MapaResumoMenuItem.Text = "Mapa Resumo";
            this.MapaResumoMenuItem.Click += new System.EventHandler(this.MapaResumoMenuItem_Click);
            // 
            // GavetaMenuItem
            // 
            this.GavetaMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.AbreGavetaMenuItem,
            this.VerificaEstadoGavetaMenuItem});
            this.GavetaMenuItem.Name = "GavetaMenuItem";
            this.GavetaMenuItem.Size = new System.Drawing.Size(54, 17);
            this.GavetaMenuItem.Text = "&Gaveta";
            // 
            // AbreGavetaMenuItem
            // 
            this.AbreGavetaMenuItem.Name = "AbreGavetaMenuItem";
            this.AbreGavetaMenuItem.Size = new System.Drawing.Size(194, 22);
            this.AbreGavetaMenuItem.Text = "Abre Gaveta";
            this.AbreGavetaMenuItem.Click += new System.EventHandler(this.AbreGavetaMenuItem_Click);
            // 
            // VerificaEstadoGavetaMenuItem
            // 
            this.VerificaEstadoGavetaMenuItem.Name = "VerificaEstadoGavetaMenuItem";
            this.VerificaEstadoGavetaMenuItem.Size = new System.Drawing.Size(194, 22);
            this.VerificaEstadoGavetaMenuItem.Text = "Verifica Estado Gaveta";
            this.VerificaEstadoGavetaMenuItem.Click += new System.EventHandler(this.VerificaEstadoGavetaMenuItem_Click);
            // 
            // impressoraToolStripMenuItem
            // 
            this.impressoraToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.RetornaCOOMenuItem,
            this.CupomFiscalToolStripMenuItem,
            this.CupomCanceladoMenuItem,
            this.CupomNaoFiscalMenuItem,
            this.IntervencaoMenuItem,
            this.GrandeTotalMenuItem,
            this.DataMovimentoMenuItem,
            this.DataMovimentoUltiRZMenuItem,
            this.retornaIndiceTotalizadoresToolStripMenuItem});
            this.impressoraToolStripMenuItem.Name = "impressoraToolStripMenuItem";
            this.impressoraToolStripMenuItem.Size = new System.Drawing.Size(115, 17);
            this.impressoraToolStripMenuItem.Text = "&Retorno Impressora";
            // 
            // RetornaCOOMenuItem
            // 
            this.RetornaCOOMenuItem.Name = "RetornaCOOMenuItem";
            this.RetornaCOOMenuItem.Size = new System.Drawing.Size(217, 22);
            this.RetornaCOOMenuItem.Text = "Retorna COO";
            this.RetornaCOOMenuItem.Click += new System.EventHandler(this.RetornaCOOMenuItem_Click);
            // 
            // CupomFiscalToolStripMenuItem
            // 
            this.CupomFiscalToolStripMenuItem.Name = "CupomFiscalToolStripMenuItem";
            this.CupomFiscalToolStripMenuItem.Size = new System.Drawing.Size(217, 22);
            this.CupomFiscalToolStripMenuItem.Text = "Nª Cupom Fiscal";
            this.CupomFiscalToolStripMenuItem.Click += new System.EventHandler(this.CupomFiscalToolStripMenuItem_Click);
            // 
            // CupomCanceladoMenuItem
            // 
            this.CupomCanceladoMenuItem.Name = "CupomCanceladoMenuItem";
            this.CupomCanceladoMenuItem.Size = new System.Drawing.Size(217, 22);
            this.CupomCanceladoMenuItem.Text = "Nª Cupom Cancelado";
            this.CupomCanceladoMenuItem.Click += new System.EventHandler(this.CupomCanceladoMenuItem_Click);
            // 
            // CupomNaoFiscalMenuItem
            // 
            this.CupomNaoFiscalMenuItem.Name = "CupomNaoFiscalMenuItem";
            this.CupomNaoFiscalMenuItem.Size = new System.Drawing.Size(217, 22);
            this.CupomNaoFiscalMenuItem.Text = "Nª Cupom Não Fiscal";
            this.CupomNaoFiscalMenuItem.Click += new System.EventHandler(this.CupomNaoFiscalMenuItem_Click);
            // 
            // IntervencaoMenuItem
            // 
            this.IntervencaoMenuItem.Name = "IntervencaoMenuItem";
            this.IntervencaoMenuItem.Size = new System.Drawing.Size(217, 22);
            this.IntervencaoMenuItem.Text = "Nª Intervenção";
            this.IntervencaoMenuItem.Click += new System.EventHandler(this.IntervencaoMenuItem_Click);
            // 
            // GrandeTotalMenuItem
            // 
            this.GrandeTotalMenuItem.Name = "GrandeTotalMenuItem";
            this.GrandeTotalMenuItem.Size = new System.Drawing.Size(217, 22);
            this.GrandeTotalMenuItem.Text = "Grande Total";
            this.GrandeTotalMenuItem.Click += new System.EventHandler(this.GrandeTotalMenuItem_Click);
            // 
            // DataMovimentoMenuItem
            // 
            this.DataMovimentoMenuItem.Name = "DataMovimentoMenuItem";
            this.DataMovimentoMenuItem.Size = new System.Drawing.Size(217, 22);
            this.DataMovimentoMenuItem.Text = "Data Movimento";
            this.DataMovimentoMenuItem.Click += new System.EventHandler(this.DataMovimentoMenuItem_Click);
            // 
            // DataMovimentoUltiRZMenuItem
            // 
            this.DataMovimentoUltiRZMenuItem.Name = "DataMovimentoUltiRZMenuItem";
            this.DataMovimentoUltiRZMenuItem.Size = new System.Drawing.Size(217, 22);
            this.DataMovimentoUltiRZMenuItem.Text = "Data Movimento Ultima RZ";
            this.DataMovimentoUltiRZMenuItem.Click += new System.EventHandler(this.DataMovimentoUltiRZMenuItem_Click);
            // 
            // retornaIndiceTotalizadoresToolStripMenuItem
            // 
            this.retornaIndiceTotalizadoresToolStripMenuItem.Name = "retornaIndiceTotalizadoresToolStripMenuItem";
            this.retornaIndiceTotalizadoresToolStripMenuItem.Size = new System.Drawing.Size(217, 22);
            this.retornaIndiceTotalizadoresToolStripMenuItem.Text = "RetornaIndiceTotalizadores";
            this.retornaIndiceTotalizadoresToolStripMenuItem.Click += new System.EventHandler(this.retornaIndiceTotalizadoresToolStripMenuItem_Click);
            // 
            // inicializaToolStripMenuItem
            // 
            this.inicializaToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.pathRegistryToolStripMenuItem,
            this.RegistryDefaultMenuItem});
            this.inicializaToolStripMenuItem.Name = "inicializaToolStripMenuItem";
            this.inicializaToolStripMenuItem.Size = new System.Drawing.Size(76, 17);
            this.inicializaToolStripMenuItem.Text = "&Inicialização";
            // 
            // pathRegistryToolStripMenuItem
            // 
            this.pathRegistryToolStripMenuItem.Name = "pathRegistryToolStripMenuItem";
            this.pathRegistryToolStripMenuItem.Size = new System.Drawing.Size(177, 22);
            this.pathRegistryToolStripMenuItem.Text = "PathMFD  Registry ";
            this.pathRegistryToolStripMenuItem.Click += new System.EventHandler(this.pathRegistryToolStripMenuItem_Click);
            // 
            // RegistryDefaultMenuItem
            // 
            this.RegistryDefaultMenuItem.Name = "RegistryDefaultMenuItem";
            this.RegistryDefaultMenuItem.Size = new System.Drawing.Size(177, 22);
            this.RegistryDefaultMenuItem.Text = "Registry Default";
            this.RegistryDefaultMenuItem.Click += new System.EventHandler(this.RegistryDefaultMenuItem_Click);
            // 
            // ChequeImprimeMenuItem
            // 
            this.ChequeImprimeMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.leiauteChequeMenuItem,
            this.ProgramarMoedaSingularMenuItem,
            this.ProgramarMoedaPluralMenuItem,
            this.verificaToolStripMenuItem,
            this.imprimeChequeToolStripMenuItem,
            this.imprimeCopiaChequeToolStripMenuItem,
            this.IncluiCidadeFavorecidoMenuItem});
            this.ChequeImprimeMenuItem.Name = "ChequeImprimeMenuItem";
            this.ChequeImprimeMenuItem.Size = new System.Drawing.Size(56, 17);
            this.ChequeImprimeMenuItem.Text = "&Cheque";
            // 
            // leiauteChequeMenuItem
            // 
            this.leiauteChequeMenuItem.Name = "leiauteChequeMenuItem";
            this.leiauteChequeMenuItem.Size = new System.Drawing.Size(207, 22);
            this.leiauteChequeMenuItem.Text = "ProgramarLeiauteCheque";
            this.leiauteChequeMenuItem.Click += new System.EventHandler(this.leiauteChequeMenuItem_Click);
            // 
            // ProgramarMoedaSingularMenuItem
            // 
            this.ProgramarMoedaSingularMenuItem.Name = "ProgramarMoedaSingularMenuItem";
            this.ProgramarMoedaSingularMenuItem.Size = new System.Drawing.Size(207, 22);
            this.ProgramarMoedaSingularMenuItem.Text = "ProgramarMoedaSingular";
            this.ProgramarMoedaSingularMenuItem.Click += new System.EventHandler(this.ProgramarMoedaSingularMenuItem_Click);
            // 
            // ProgramarMoedaPluralMenuItem
            // 
            this.ProgramarMoedaPluralMenuItem.Name = "ProgramarMoedaPluralMenuItem";
            this.ProgramarMoedaPluralMenuItem.Size = new System.Drawing.Size(207, 22);
            this.ProgramarMoedaPluralMenuItem.Text = "ProgramarMoedaPlural";
            this.ProgramarMoedaPluralMenuItem.Click += new System.EventHandler(this.ProgramarMoedaPluralMenuItem_Click);
            // 
            // verificaToolStripMenuItem
            // 
            this.verificaToolStripMenuItem.Name = "verificaToolStripMenuItem";
            this.verificaToolStripMenuItem.Size = new System.Drawing.Size(207, 22);
            this.verificaToolStripMenuItem.Text = "VerificaCheque";
            this.verificaToolStripMenuItem.Click += new System.EventHandler(this.verificaToolStripMenuItem_Click);
            // 
            // imprimeChequeToolStripMenuItem
            // 
            this.imprimeChequeToolStripMenuItem.Name = "imprimeChequeToolStripMenuItem";
            this.imprimeChequeToolStripMenuItem.Size = new System.Drawing.Size(207, 22);
            this.imprimeChequeToolStripMenuItem.Text = "ImprimeCheque";
            this.imprimeChequeToolStripMenuItem.Click += new System.EventHandler(this.imprimeChequeToolStripMenuItem_Click);
            // 
            // imprimeCopiaChequeToolStripMenuItem
            // 
            this.imprimeCopiaChequeToolStripMenuItem.Name = "imprimeCopiaChequeToolStripMenuItem";
            this.imprimeCopiaChequeToolStripMenuItem.Size = new System.Drawing.Size(207, 22);
            this.imprimeCopiaChequeToolStripMenuItem.Text = "ImprimeCopiaCheque";
            this.imprimeCopiaChequeToolStripMenuItem.Click += new System.EventHandler(this.imprimeCopiaChequeToolStripMenuItem_Click);
            // 
            // IncluiCidadeFavorecidoMenuItem
            // 
            this.IncluiCidadeFavorecidoMenuItem.Name = "IncluiCidadeFavorecidoMenuItem";
            this.IncluiCidadeFavorecidoMenuItem.Size = new System.Drawing.Size(207, 22);
            this.IncluiCidadeFavorecidoMenuItem.Text = "IncluiCidadeFavorecido";
            this.IncluiCidadeFavorecidoMenuItem.Click += new System.EventHandler(this.IncluiCidadeFavorecidoMenuItem_Click);
            // 
            // comprovantesNaoFiscalToolStripMenuItem
            // 
            this.comprovantesNaoFiscalToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.SuprimentoToolStripMenuItem,
            this.SangriaToolStripMenuItem,
            this.FundoDeCaixaToolStripMenuItem,
            this.RecebimentoNãoFiscalToolStripMenuItem1,
            this.recebimentoNãoFiscalToolStripMenuItem2,
            this.AbreRelatorioGerencialMenuItem,
            this.AbreRelatorioGerencialMDFMenuItem,
            this.enviaTextoToolStripMenuItem,
            this.relatorioGerencialToolStripMenuItem,
            this.usaRelatorioGerencialMDFToolStripMenuItem,
            this.fechaToolStripMenuItem});
            this.comprovantesNaoFiscalToolStripMenuItem.Name = "comprovantesNaoFiscalToolStripMenuItem";
            this.comprovantesNaoFiscalToolStripMenuItem.Size = new System.Drawing.Size(140, 17);
            this.comprovantesNaoFiscalToolStripMenuItem.Text = "&Comprovantes Não Fiscal";
            // 
            // SuprimentoToolStripMenuItem
            // 
            this.SuprimentoToolStripMenuItem.Name = "SuprimentoToolStripMenuItem";
            this.SuprimentoToolStripMenuItem.Size = new System.Drawing.Size(222, 22);
            this.SuprimentoToolStripMenuItem.Text = "Suprimento";
            this.SuprimentoToolStripMenuItem.Click += new System.EventHandler(this.SuprimentoToolStripMenuItem_Click);
            // 
            // SangriaToolStripMenuItem
            // 
            this.SangriaToolStripMenuItem.Name = "SangriaToolStripMenuItem";
            this.SangriaToolStripMenuItem.Size = new System.Drawing.Size(222, 22);
            this.SangriaToolStripMenuItem.Text = "Sangria";
            this.SangriaToolStripMenuItem.Click += new System.EventHandler(this.SangriaToolStripMenuItem_Click);
            // 
            // FundoDeCaixaToolStripMenuItem
            // 
            this.FundoDeCaixaToolStripMenuItem.Name = "FundoDeCaixaToolStripMenuItem";
            this.FundoDeCaixaToolStripMenuItem.Size = new System.Drawing.Size(222, 22);
            this.FundoDeCaixaToolStripMenuItem.Text = "Fundo de Caixa";
            this.FundoDeCaixaToolStripMenuItem.Click += new System.EventHandler(this.FundoDeCaixaToolStripMenuItem_Click);
            // 
            // RecebimentoNãoFiscalToolStripMenuItem1
            // 
            this.RecebimentoNãoFiscalToolStripMenuItem1.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.AbreRecebimentoToolStripMenuItem,
            this.EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem,
            this.FechaRecebimentoNaoFiscalToolStripMenuItem});
            this.RecebimentoNãoFiscalToolStripMenuItem1.Name = "RecebimentoNãoFiscalToolStripMenuItem1";
            this.RecebimentoNãoFiscalToolStripMenuItem1.Size = new System.Drawing.Size(222, 22);
            this.RecebimentoNãoFiscalToolStripMenuItem1.Text = "&Recebimento Não Fiscal MFD";
            this.RecebimentoNãoFiscalToolStripMenuItem1.Click += new System.EventHandler(this.RecebimentoNãoFiscalToolStripMenuItem1_Click);
            // 
            // AbreRecebimentoToolStripMenuItem
            // 
            this.AbreRecebimentoToolStripMenuItem.Name = "AbreRecebimentoToolStripMenuItem";
            this.AbreRecebimentoToolStripMenuItem.Size = new System.Drawing.Size(245, 22);
            this.AbreRecebimentoToolStripMenuItem.Text = "AbreRecebimentoNaoFiscalMFD";
            this.AbreRecebimentoToolStripMenuItem.Click += new System.EventHandler(this.AbreRecebimentoToolStripMenuItem_Click);
            // 
            // EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem
            // 
            this.EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem.Name = "EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem";
            this.EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem.Size = new System.Drawing.Size(245, 22);
            this.EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem.Text = "EfetuaRecebimentoNaoFiscalMFD";
            this.EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem.Click += new System.EventHandler(this.EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem_Click);
            // 
            // FechaRecebimentoNaoFiscalToolStripMenuItem
            // 
            this.FechaRecebimentoNaoFiscalToolStripMenuItem.Name = "FechaRecebimentoNaoFiscalToolStripMenuItem";
            this.FechaRecebimentoNaoFiscalToolStripMenuItem.Size = new System.Drawing.Size(245, 22);
            this.FechaRecebimentoNaoFiscalToolStripMenuItem.Text = "FechaRecebimentoNaoFiscal";
            this.FechaRecebimentoNaoFiscalToolStripMenuItem.Click += new System.EventHandler(this.FechaRecebimentoNaoFiscalToolStripMenuItem_Click);
            // 
            // recebimentoNãoFiscalToolStripMenuItem2
            // 
            this.recebimentoNãoFiscalToolStripMenuItem2.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.abreRecebimentoToolStripMenuItem1,
            this.fechaRToolStripMenuItem});
            this.recebimentoNãoFiscalToolStripMenuItem2.Name = "recebimentoNãoFiscalToolStripMenuItem2";
            this.recebimentoNãoFiscalToolStripMenuItem2.Size = new System.Drawing.Size(222, 22);
            this.recebimentoNãoFiscalToolStripMenuItem2.Text = "&Recebimento Não Fiscal";
            // 
            // abreRecebimentoToolStripMenuItem1
            // 
            this.abreRecebimentoToolStripMenuItem1.Name = "abreRecebimentoToolStripMenuItem1";
            this.abreRecebimentoToolStripMenuItem1.Size = new System.Drawing.Size(215, 22);
            this.abreRecebimentoToolStripMenuItem1.Text = "AbreRecebimentoNaoFiscal";
            this.abreRecebimentoToolStripMenuItem1.Click += new System.EventHandler(this.abreRecebimentoToolStripMenuItem1_Click);
            // 
            // fechaRToolStripMenuItem
            // 
            this.fechaRToolStripMenuItem.Name = "fechaRToolStripMenuItem";
            this.fechaRToolStripMenuItem.Size = new System.Drawing.Size(215, 22);
            this.fechaRToolStripMenuItem.Text = "FechaRecebimentoNão";
            this.fechaRToolStripMenuItem.Click += new System.EventHandler(this.fechaRToolStripMenuItem_Click);
            // 
            // AbreRelatorioGerencialMenuItem
            // 
            this.AbreRelatorioGerencialMenuItem.Name = "AbreRelatorioGerencialMenuItem";
            this.AbreRelatorioGerencialMenuItem.Size = new System.Drawing.Size(222, 22);
            this.AbreRelatorioGerencialMenuItem.Text = "AbreRelatorioGerencial";
            this.AbreRelatorioGerencialMenuItem.Click += new System.EventHandler(this.AbreRelatorioGerencialMenuItem_Click);
            // 
            // AbreRelatorioGerencialMDFMenuItem
            // 
            this.AbreRelatorioGerencialMDFMenuItem.Name = "AbreRelatorioGerencialMDFMenuItem";
            this.AbreRelatorioGerencialMDFMenuItem.Size = new System.Drawing.Size(222, 22);
            this.AbreRelatorioGerencialMDFMenuItem.Text = "AbreRelatorioGerencialMDF";
            this.AbreRelatorioGerencialMDFMenuItem.Click += new System.EventHandler(this.AbreRelatorioGerencialMDFMenuItem_Click);
            // 
            // enviaTextoToolStripMenuItem
            // 
            this.enviaTextoToolStripMenuItem.Name = "enviaTextoToolStripMenuItem";
            this.enviaTextoToolStripMenuItem.Size = new System.Drawing.Size(222, 22);
            this.enviaTextoToolStripMenuItem.Text = "EnviarTextoCNF";
            this.enviaTextoToolStripMenuItem.Click += new System.EventHandler(this.enviaTextoToolStripMenuItem_Click);
            // 
            // relatorioGerencialToolStripMenuItem
            // 
            this.relatorioGerencialToolStripMenuItem.Name = "relatorioGerencialToolStripMenuItem";
            this.relatorioGerencialToolStripMenuItem.Size = new System.Drawing.Size(222, 22);
            this.relatorioGerencialToolStripMenuItem.Text = "RelatorioGerencial";
            this.relatorioGerencialToolStripMenuItem.Click += new System.EventHandler(this.relatorioGerencialToolStripMenuItem_Click);
            // 
            // usaRelatorioGerencialMDFToolStripMenuItem
            // 
            this.usaRelatorioGerencialMDFToolStripMenuItem.Name = "usaRelatorioGerencialMDFToolStripMenuItem";
            this.usaRelatorioGerencialMDFToolStripMenuItem.Size = new System.Drawing.Size(222, 22);
            this.usaRelatorioGerencialMDFToolStripMenuItem.Text = "UsaRelatorioGerencialMDF";
            this.usaRelatorioGerencialMDFToolStripMenuItem.Click += new System.EventHandler(this.usaRelatorioGerencialMDFToolStripMenuItem_Click);
            // 
            // fechaToolStripMenuItem
            // 
            this.fechaToolStripMenuItem.Name = "fechaToolStripMenuItem";
            this.fechaToolStripMenuItem.Size = new System.Drawing.Size(222, 22);
            this.fechaToolStripMenuItem.Text = "FechaRelatorioGerencial";
            this.fechaToolStripMenuItem.Click += new System.EventHandler(this.fechaToolStripMenuItem_Click);
            // 
            // TEFMenuItem
            // 
            this.TEFMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.iniciaModoTEFToolStripMenuItem,
            this.abreComprovanteNaoFiscalVinculadoToolStripMenuItem,
            this.abreComprovanteNaoFiscalVinculadoMFDToolStripMenuItem,
            this.usaComprovanteNaoFiscalVinculadoToolStripMenuItem,
            this.usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem,
            this.fechaComprovanteNaoFiscalVinculadoToolStripMenuItem,
            this.finalizaModoTEFToolStripMenuItem,
            this.segundaViaNaoFiscalVinculadoMFDToolStripMenuItem,
            this.reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem,
            this.estornoNaoFiscalVinculadoMFDToolStripMenuItem,
            this.tEFImprimirRespostaCartaoToolStripMenuItem,
            this.tEFImprimirRespostaToolStripMenuItem,
            this.tEFEsperarArquivoToolStripMenuItem,
            this.relatorioGerencialTEFToolStripMenuItem,
            this.usaRelatorioGerencialMFDTEFToolStripMenuItem,
            this.tEFFechaRelatorioToolStripMenuItem});
            this.TEFMenuItem.Name = "TEFMenuItem";
            this.TEFMenuItem.Size = new System.Drawing.Size(95, 17);
            this.TEFMenuItem.Text = "Funções de TEF";
            // 
            // abreComprovanteNaoFiscalVinculadoToolStripMenuItem
            // 
            this.abreComprovanteNaoFiscalVinculadoToolStripMenuItem.Name = "abreComprovanteNaoFiscalVinculadoToolStripMenuItem";
            this.abreComprovanteNaoFiscalVinculadoToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.abreComprovanteNaoFiscalVinculadoToolStripMenuItem.Text = "AbreComprovanteNaoFiscalVinculado";
            this.abreComprovanteNaoFiscalVinculadoToolStripMenuItem.Click += new System.EventHandler(this.abreComprovanteNaoFiscalVinculadoToolStripMenuItem_Click);
            // 
            // abreComprovanteNaoFiscalVinculadoMFDToolStripMenuItem
            // 
            this.abreComprovanteNaoFiscalVinculadoMFDToolStripMenuItem.Name = "abreComprovanteNaoFiscalVinculadoMFDToolStripMenuItem";
            this.abreComprovanteNaoFiscalVinculadoMFDToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.abreComprovanteNaoFiscalVinculadoMFDToolStripMenuItem.Text = "AbreComprovanteNaoFiscalVinculadoMFD";
            // 
            // usaComprovanteNaoFiscalVinculadoToolStripMenuItem
            // 
            this.usaComprovanteNaoFiscalVinculadoToolStripMenuItem.Name = "usaComprovanteNaoFiscalVinculadoToolStripMenuItem";
            this.usaComprovanteNaoFiscalVinculadoToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.usaComprovanteNaoFiscalVinculadoToolStripMenuItem.Text = "UsaComprovanteNaoFiscalVinculadoTEF";
            this.usaComprovanteNaoFiscalVinculadoToolStripMenuItem.Click += new System.EventHandler(this.usaComprovanteNaoFiscalVinculadoToolStripMenuItem_Click);
            // 
            // usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem
            // 
            this.usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem.Name = "usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem";
            this.usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem.Text = "UsaComprovanteNaoFiscalVinculadoTEF";
            this.usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem.Click += new System.EventHandler(this.usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem_Click);
            // 
            // fechaComprovanteNaoFiscalVinculadoToolStripMenuItem
            // 
            this.fechaComprovanteNaoFiscalVinculadoToolStripMenuItem.Name = "fechaComprovanteNaoFiscalVinculadoToolStripMenuItem";
            this.fechaComprovanteNaoFiscalVinculadoToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.fechaComprovanteNaoFiscalVinculadoToolStripMenuItem.Text = "FechaComprovanteNaoFiscalVinculado";
            this.fechaComprovanteNaoFiscalVinculadoToolStripMenuItem.Click += new System.EventHandler(this.fechaComprovanteNaoFiscalVinculadoToolStripMenuItem_Click);
            // 
            // iniciaModoTEFToolStripMenuItem
            // 
            this.iniciaModoTEFToolStripMenuItem.Name = "iniciaModoTEFToolStripMenuItem";
            this.iniciaModoTEFToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.iniciaModoTEFToolStripMenuItem.Text = "IniciaModoTEF";
            this.iniciaModoTEFToolStripMenuItem.Click += new System.EventHandler(this.iniciaModoTEFToolStripMenuItem_Click);
            // 
            // finalizaModoTEFToolStripMenuItem
            // 
            this.finalizaModoTEFToolStripMenuItem.Name = "finalizaModoTEFToolStripMenuItem";
            this.finalizaModoTEFToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.finalizaModoTEFToolStripMenuItem.Text = "FinalizaModoTEF";
            this.finalizaModoTEFToolStripMenuItem.Click += new System.EventHandler(this.finalizaModoTEFToolStripMenuItem_Click);
            // 
            // segundaViaNaoFiscalVinculadoMFDToolStripMenuItem
            // 
            this.segundaViaNaoFiscalVinculadoMFDToolStripMenuItem.Name = "segundaViaNaoFiscalVinculadoMFDToolStripMenuItem";
            this.segundaViaNaoFiscalVinculadoMFDToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.segundaViaNaoFiscalVinculadoMFDToolStripMenuItem.Text = "SegundaViaNaoFiscalVinculadoMFD";
            this.segundaViaNaoFiscalVinculadoMFDToolStripMenuItem.Click += new System.EventHandler(this.segundaViaNaoFiscalVinculadoMFDToolStripMenuItem_Click);
            // 
            // reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem
            // 
            this.reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem.Name = "reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem";
            this.reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem.Text = "ReimpressaoNaoFiscalVinculadoMFD";
            this.reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem.Click += new System.EventHandler(this.reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem_Click);
            // 
            // estornoNaoFiscalVinculadoMFDToolStripMenuItem
            // 
            this.estornoNaoFiscalVinculadoMFDToolStripMenuItem.Name = "estornoNaoFiscalVinculadoMFDToolStripMenuItem";
            this.estornoNaoFiscalVinculadoMFDToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.estornoNaoFiscalVinculadoMFDToolStripMenuItem.Text = "EstornoNaoFiscalVinculadoMFD";
            this.estornoNaoFiscalVinculadoMFDToolStripMenuItem.Click += new System.EventHandler(this.estornoNaoFiscalVinculadoMFDToolStripMenuItem_Click);
            // 
            // tEFImprimirRespostaCartaoToolStripMenuItem
            // 
            this.tEFImprimirRespostaCartaoToolStripMenuItem.Name = "tEFImprimirRespostaCartaoToolStripMenuItem";
            this.tEFImprimirRespostaCartaoToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.tEFImprimirRespostaCartaoToolStripMenuItem.Text = "TEF_ImprimirRespostaCartao";
            this.tEFImprimirRespostaCartaoToolStripMenuItem.Click += new System.EventHandler(this.tEFImprimirRespostaCartaoToolStripMenuItem_Click);
            // 
            // tEFImprimirRespostaToolStripMenuItem
            // 
            this.tEFImprimirRespostaToolStripMenuItem.Name = "tEFImprimirRespostaToolStripMenuItem";
            this.tEFImprimirRespostaToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.tEFImprimirRespostaToolStripMenuItem.Text = "TEF_ImprimirResposta";
            this.tEFImprimirRespostaToolStripMenuItem.Click += new System.EventHandler(this.tEFImprimirRespostaToolStripMenuItem_Click);
            // 
            // tEFEsperarArquivoToolStripMenuItem
            // 
            this.tEFEsperarArquivoToolStripMenuItem.Name = "tEFEsperarArquivoToolStripMenuItem";
            this.tEFEsperarArquivoToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.tEFEsperarArquivoToolStripMenuItem.Text = "TEF_EsperarArquivo";
            this.tEFEsperarArquivoToolStripMenuItem.Click += new System.EventHandler(this.tEFEsperarArquivoToolStripMenuItem_Click);
            // 
            // relatorioGerencialTEFToolStripMenuItem
            // 
            this.relatorioGerencialTEFToolStripMenuItem.Name = "relatorioGerencialTEFToolStripMenuItem";
            this.relatorioGerencialTEFToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.relatorioGerencialTEFToolStripMenuItem.Text = "RelatorioGerencialTEF";
            this.relatorioGerencialTEFToolStripMenuItem.Click += new System.EventHandler(this.relatorioGerencialTEFToolStripMenuItem_Click);
            // 
            // usaRelatorioGerencialMFDTEFToolStripMenuItem
            // 
            this.usaRelatorioGerencialMFDTEFToolStripMenuItem.Name = "usaRelatorioGerencialMFDTEFToolStripMenuItem";
            this.usaRelatorioGerencialMFDTEFToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.usaRelatorioGerencialMFDTEFToolStripMenuItem.Text = "UsaRelatorioGerencialMFDTEF";
            this.usaRelatorioGerencialMFDTEFToolStripMenuItem.Click += new System.EventHandler(this.usaRelatorioGerencialMFDTEFToolStripMenuItem_Click);
            // 
            // tEFFechaRelatorioToolStripMenuItem
            // 
            this.tEFFechaRelatorioToolStripMenuItem.Name = "tEFFechaRelatorioToolStripMenuItem";
            this.tEFFechaRelatorioToolStripMenuItem.Size = new System.Drawing.Size(284, 22);
            this.tEFFechaRelatorioToolStripMenuItem.Text = "TEF_FechaRelatorio";
            this.tEFFechaRelatorioToolStripMenuItem.Click += new System.EventHandler(this.tEFFechaRelatorioToolStripMenuItem_Click);
            // 
            // lblResposta
            // 
            this.lblResposta.AutoSize = true;
            this.lblResposta.Font = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.lblResposta.Location = new System.Drawing.Point(12, 257);
            this.lblResposta.Name = "lblResposta";
            this.lblResposta.Size = new System.Drawing.Size(82, 16);
            this.lblResposta.TabIndex = 3;
            this.lblResposta.Text = "Resposta :";
            // 
            // lblMensagem
            // 
            this.lblMensagem.AutoSize = true;
            this.lblMensagem.BackColor = System.Drawing.SystemColors.ActiveCaptionText;
            this.lblMensagem.Font = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMensagem.Location = new System.Drawing.Point(96, 260);
            this.lblMensagem.Name = "lblMensagem";
            this.lblMensagem.Size = new System.Drawing.Size(0, 16);
            this.lblMensagem.TabIndex = 5;
            this.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // txtTextoNaoFiscal
            // 
            this.txtTextoNaoFiscal.Location = new System.Drawing.Point(214, 230);
            this.txtTextoNaoFiscal.MaxLength = 618;
            this.txtTextoNaoFiscal.Multiline = true;
            this.txtTextoNaoFiscal.Name = "txtTextoNaoFiscal";
            this.txtTextoNaoFiscal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtTextoNaoFiscal.Size = new System.Drawing.Size(388, 55);
            this.txtTextoNaoFiscal.TabIndex = 6;
            this.txtTextoNaoFiscal.Visible = false;
            // 
            // Form1
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("$this.BackgroundImage")));
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.ClientSize = new System.Drawing.Size(602, 275);
            this.Controls.Add(this.txtTextoNaoFiscal);
            this.Controls.Add(this.lblMensagem);
            this.Controls.Add(this.lblResposta);
            this.Controls.Add(this.menuStrip1);
            this.DoubleBuffered = true;
            this.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.menuStrip1;
            this.MaximumSize = new System.Drawing.Size(610, 309);
            this.MinimumSize = new System.Drawing.Size(610, 309);
            this.Name = "Form1";
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show;
            this.Text = "Connect-C";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form1_FormClosed);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

		}
		#endregion
		
		/// <summary>
		/// Builds the menus and wires each Click handler by name, so renaming a handler means
		/// changing InitializeComponent too. Nothing talks to the printer until a menu item is
		/// clicked.
		/// </summary>
		public Form1()
		{
			InitializeComponent();
		}
		
		/// <summary>
		/// Opens the serial link. The return goes through the same two-step check used almost
		/// everywhere: Analisa_Retorno_Dll gets the code, then Analisa_Retorno_ECF runs with no
		/// argument.
		/// </summary>
		private void AbrePortaSerialMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_AbrePortaSerial();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// The return of the close call is neither stored nor analysed.
		/// </summary>
		private void FechaPortaSerialMenuItem_Click(object sender, System.EventArgs e)
		{
			BRASATOR.ECFSWEDA.ECF_FechaPortaSerial();
		}
		
		/// <summary>
		/// Makes the same close call when the window closes, so the port is released even if the
		/// user never chose FechaPortaSerial. If they did, the call simply runs a second time.
		/// </summary>
		private void Form1_FormClosed(object sender, FormClosedEventArgs e)
		{
			BRASATOR.ECFSWEDA.ECF_FechaPortaSerial();
		}
		
		/// <summary>
		/// Opens a coupon, passing an empty string as the only argument. The selling, payment and
		/// closing items below act on the coupon opened here.
		/// </summary>
		private void abrirCupomMenu_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_AbreCupom("");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void VenderItemMenuItem_Click(object sender, System.EventArgs e)
		{
			// Expects a coupon already opened with abrirCupomMenu_Click, which is the order
			// vender10ItemToolStripMenuItem_Click follows in one go. Analisa runs after the two
			// standard checks.
			IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001","Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			BRASATOR.ECFSWEDA.Analisa ();
		}
		
		/// <summary>
		/// Runs a whole sale in one click, in the order the separate menu items must follow: open,
		/// ten identical VendeItem calls, EfetuaFormaPagamento in "Dinheiro", then
		/// TerminaFechamentoCupom.
		/// </summary>
		private void vender10ItemToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_AbreCupom("");
            IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
            IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
            IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
            IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
            IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
            IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
            IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
			IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
			IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
			IRetorno = BRASATOR.ECFSWEDA.ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000");
			// Same payment call that TotalizarEmDinheiroMenuItem_Click makes, followed by the same
			// final call as FechamentoCupomToolStripMenuItem_Click.
			IRetorno = BRASATOR.ECFSWEDA.ECF_EfetuaFormaPagamento("Dinheiro", "100,00");
            IRetorno = BRASATOR.ECFSWEDA.ECF_TerminaFechamentoCupom("Volte sempre");
			// Each call above overwrites IRetorno, so these two analysis calls see only the result
			// of TerminaFechamentoCupom.
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Sends a longer description text in one call, with no item index among its arguments.
		/// </summary>
		private void AumentaDescriçãoItemMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_AumentaDescricaoItem("Descrição no Item Leita Integral");
            BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Cancels through a single call with no arguments; the coupon to cancel is not named here.
		/// </summary>
		private void CancelarCupomMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_CancelaCupom();
            BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
	
		/// <summary>
		/// Records a payment labelled "Dinheiro". Amounts throughout this form are strings with a
		/// comma as decimal separator, such as "100,00", so this code performs no number formatting
		/// or culture conversion.
		/// </summary>
		private void TotalizarEmDinheiroMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_EfetuaFormaPagamento("Dinheiro", "100,00");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Same call as the cash item; only the payment label changes, to "Cartao", with the same
		/// "100,00" amount.
		/// </summary>
		private void TotalizarEmCartaoMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_EfetuaFormaPagamento("Cartao", "100,00");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// Closes with a single FechaCupom call. Six arguments carry the payment label "Cartao",
		/// "A", "%", "0000", the amount "100,00" and a closing message.
		/// </summary>
		private void fecharCupomParaToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_FechaCupom("Cartao", "A", "%", "0000", "100,00", "Volte Sempre");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Same FechaCupom call as fecharCupomParaToolStripMenuItem_Click, but with "Dinheiro" and
		/// "10,00" in place of "Cartao" and "100,00".
		/// </summary>
		private void fechaCupomMenuItem1_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_FechaCupom("Dinheiro", "A", "%", "0000", "10,00", "Volte Sempre");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Only the final closing call. This is the step vender10ItemToolStripMenuItem_Click runs
		/// after its payment, so a payment item normally precedes this one.
		/// </summary>
		private void FechamentoCupomToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_TerminaFechamentoCupom("Volte sempre");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
	
		/// <summary>
		/// Takes no item index; which item is cancelled is left to the printer side.
		/// </summary>
		private void CancelaItemAnteriorMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_CancelaItemAnterior();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// Builds the date and time from the local clock and sends both strings with the ReducaoZ
		/// call.
		/// </summary>
		private void reduçãoZToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
            // With the invariant culture the separators stay '/' and ':' whatever the machine's
            // regional settings, as in 21/12/2006 and 14:05:09. HH is the 24-hour clock.
            string dataAtual = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture);
            string horaAtual = DateTime.Now.ToString("HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture);
            // The strings are passed exactly as formatted, for example "05/03/2007" and
            // "09:07:45", with leading zeros kept.
            IRetorno = BRASATOR.ECFSWEDA.ECF_ReducaoZ(dataAtual, horaAtual);   
            BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
            BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
			
		/// <summary>
		/// Single call with no arguments; its result is checked the usual way.
		/// </summary>
		private void cupomAdicionalToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_CupomAdicionalMFD();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// Uses the index string "07", the same one passed by
		/// AbreRecebimentoToolStripMenuItem_Click and
		/// EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem_Click. The amount is "100,00" and the
		/// payment label "Dinheiro".
		/// </summary>
		private void RecebimentoNãoFiscalToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_RecebimentoNaoFiscal("07", "100,00", "Dinheiro");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// MFD payment call with an upper-case "DINHEIRO" label, the amount "05,00", the value "1"
		/// and a free-text description.
		/// </summary>
		private void efetuaFormaPagamentoMFDToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_EfetuaFormaPagamentoMFD("DINHEIRO", "05,00", "1", "Compra parcelada");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// No-argument report call, checked the usual way.
		/// </summary>
		private void leituraXMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_LeituraX();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Although the menu text says "Leitura Parametros", the call made is
		/// ImprimeConfiguracoesImpressora.
		/// </summary>
		private void leituraParametrosMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ImprimeConfiguracoesImpressora();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Start and end dates are fixed dd/MM/yyyy strings, earlier date first. Changing the range
		/// means editing the literals.
		/// </summary>
		private void leituraFiscalDataMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_LeituraMemoriaFiscalData("02/12/2006", "04/12/2006");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Range given as zero-padded four-digit counters, here "0001" to "0005", start before end.
		/// </summary>
		private void leituraMemoriaFiscalReducaoMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_LeituraMemoriaFiscalReducao("0001", "0005");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Same date-range form as leituraFiscalDataMenuItem_Click, sent to the serial-data variant
		/// of the call.
		/// </summary>
		private void leituraMemoriaSerialDataMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_LeituraMemoriaFiscalSerialData("01/12/2006", "02/12/2006");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// CapturaDocumentos takes a selector first ("2", "5" or "6" across the three Captura
		/// items). The range form follows it: six-digit counters here and in
		/// CapturaCOOMenuItem_Click, dates in CapturaDataMenuItem_Click. Each item writes its own
		/// named text file.
		/// </summary>
		private void CapturaCompletaMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_CapturaDocumentos("2", "000001", "000020", "LMF CRZ Completa Captura.txt", "1");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Counter range "000010" to "000020", written to a file name distinct from the other two
		/// Captura items, so the outputs do not overwrite each other.
		/// </summary>
		private void CapturaCOOMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_CapturaDocumentos("5", "000010", "000020", "Fita Detalhe COO Captura.txt", "1");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Same selector-then-range layout with dd/MM/yyyy dates as the range.
		/// </summary>
		private void CapturaDataMenuItem_Click(object sender, System.EventArgs e)
		{
            IRetorno = BRASATOR.ECFSWEDA.ECF_CapturaDocumentos("6", "01/12/2006", "30/12/2006", "Fita Detalhe DATA Captura.txt", "1");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Only argument is a name string; there is no range, so the whole fiscal memory read is
		/// requested.
		/// </summary>
		private void DownloadMFToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_DownloadMF("Download Memoria Fiscal");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Second argument chooses the range type: "0" here and "2" in DownloadCOOMenuItem_Click
		/// use six-digit counters, while "1" in DownloadDataMenuItem_Click uses dates. The first
		/// argument names the output.
		/// </summary>
		private void completaToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_DownloadMFD("DownloadMFD Completa","0","000010","000020","BRASATOR INFORMATICA");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Mode "1", with the range given as two dd/MM/yyyy dates.
		/// </summary>
		private void DownloadDataMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_DownloadMFD("Download Por Data","1","20/11/2006","04/12/2006","BRASATOR INFORMATICA");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Mode "2", with counters "000015" to "000030".
		/// </summary>
		private void DownloadCOOMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_DownloadMFD("Download Por COO ","2","000015","000030","BRASATOR INFORMATICA");
            BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
	
		/// <summary>
		/// Treats the call's own return code as the answer. Only 1 shows "Impressora Ligada"; any
		/// other value, including an error code, shows "Impressora Desligada".
		/// </summary>
		private void VerificaImpressoraMenuItem_Click(object sender, System.EventArgs e)
		{
		    IRetorno = BRASATOR.ECFSWEDA.ECF_VerificaImpressoraLigada();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			
			 if (IRetorno == 1)
				{
					MessageBox.Show("Impressora Ligada", "ECF.NET BRASATOR", MessageBoxButtons.OK);
				}
				else
				{
					MessageBox.Show("Impressora Desligada", "ECF.NET BRASATOR", MessageBoxButtons.OK);
				}
		}
		
		private void VerificaModeloMenuItem_Click(object sender, System.EventArgs e)
		{
			// Empty StringBuilder that the call fills with a type code.
			StringBuilder sModelo = new StringBuilder();
			IRetorno = BRASATOR.ECFSWEDA.ECF_RetornaTipoEcf(sModelo);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();    
			
			// Exact string match: a buffer of "1" gives "Impressora Térmica". Anything else, such
			// as "2", an empty buffer or "1 " with a trailing space, gives "Impressora Matricial".
			if("1".Equals(sModelo.ToString ()))
				{
					MessageBox.Show("Impressora Térmica", "ECF .NET BRASATOR", MessageBoxButtons.OK);
				}
				else
				{
					MessageBox.Show("Impressora Matricial", "ECF .NET BRASATOR", MessageBoxButtons.OK);
				}
		}	
		
		private void numeroSerieToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Buffer pre-filled with spaces for the call to write into. If nothing is written, the
			// label shows those spaces. The same pattern holds for the other pre-filled buffers
			// below.
			StringBuilder NumeroSerieECF = new StringBuilder ("               ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_NumeroSerie(NumeroSerieECF);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = NumeroSerieECF.ToString();			
		}

		private void VersaoFirmwareMenuItem_Click(object sender, System.EventArgs e)
		{
			// Short space-filled buffer; its content after the call goes straight to the label
			// without trimming.
			StringBuilder sVersaoFirmware = new StringBuilder ("    ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_VersaoFirmware(sVersaoFirmware);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sVersaoFirmware.ToString();			
		}
		
		private void NumeroSerieMFDToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Wider space-filled buffer for the MFD serial number, shown raw in the label.
			StringBuilder sNumSerieMFD = new StringBuilder ("                    ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_NumeroSerieMFD(sNumSerieMFD);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sNumSerieMFD.ToString();	
		}
		
		private void VersãoFirmwareMFDToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Space-filled buffer for the MFD firmware text, shown raw.
			StringBuilder sVersaoFw = new StringBuilder ("      ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_VersaoFirmwareMFD(sVersaoFw);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sVersaoFw.ToString();	
		}
		
		/// <summary>
		/// The coupon counter is read into a space-filled buffer and shown unchanged, so any zero
		/// padding stays visible.
		/// </summary>
		private void RetornaCOOMenuItem_Click(object sender, System.EventArgs e)
		{
			StringBuilder sNumCoo = new StringBuilder ("      ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_RetornaCOO (sNumCoo);
      		BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			lblMensagem.Text = sNumCoo.ToString();	
		}
		
		/// <summary>
		/// Version text is read into a space-filled buffer, checked, and then copied to the label.
		/// </summary>
		private void VersãoDllMenuItem_Click(object sender, System.EventArgs e)
		{
			StringBuilder sVersaoDLL = new StringBuilder ("         ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_VersaoDll(sVersaoDLL);
   			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
   			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sVersaoDLL.ToString();	
		}
		
		/// <summary>
		/// Two output buffers, one per value, combined into one line. For example, port "1" and
		/// speed "115200" display as "Porta COM : [ 1 ] Velocidade : [ 115200]".
		/// </summary>
		private void VerificarPortaVelocidadeMenuItem_Click(object sender, System.EventArgs e)
		{
		  	StringBuilder pNroPorta = new StringBuilder (" ");
			StringBuilder pVelocidade = new StringBuilder ("      ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_RetornaPortaVelocidade (pNroPorta, pVelocidade);
      		BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
   			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = "Porta COM : [ " + pNroPorta.ToString () + " ] Velocidade : [ " + pVelocidade.ToString ()+ "]";
		}
		
		/// <summary>
		/// The report status is shown as the raw characters the call left in the buffer; this code
		/// decodes nothing.
		/// </summary>
		private void StatusRelatorioGerencialMenuItem_Click(object sender, System.EventArgs e)
		{
			StringBuilder sStatusRG = new StringBuilder ("   ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_StatusRelatorioGerencial(sStatusRG);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sStatusRG.ToString();
		}
		
		/// <summary>
		/// Same raw display for the coupon status, from a two-space buffer.
		/// </summary>
		private void StatusCupomFiscalMenuItem_Click(object sender, System.EventArgs e)
		{
			StringBuilder sStatusCF = new StringBuilder ("  ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_StatusCupomFiscal(sStatusCF);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sStatusCF.ToString();
		}
		
		/// <summary>
		/// Pending-Z result shown raw, with no check of its content.
		/// </summary>
		private void verificaZPendenteMenuItem_Click(object sender, System.EventArgs e)
		{
			StringBuilder sZPendente = new StringBuilder ("   ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_VerificaZPendente(sZPendente);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sZPendente.ToString();
		}
		
		/// <summary>
		/// Each table-clearing item makes one independent call. Their order relative to the
		/// programming items is up to the user.
		/// </summary>
		private void ApagaTabelaMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ApagaTabelaNomesRelatoriosGerenciais();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Clears the rate table; ProgramarAliquotaMenuItem_Click is the item that fills it again.
		/// </summary>
		private void ApagaTabelaAliquotaMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ApagaTabelaAliquotas();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Clears the payment names that ProgramarFormaPagamentoMenuItem_Click programs.
		/// </summary>
		private void ApagaTabelaFormaPagamentoMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ApagaTabelaNomesFormasdePagamento();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Clears the non-fiscal names that nomeiaToolStripMenuItem_Click programs.
		/// </summary>
		private void ApagaTabelaNomesNaoFiscaisMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ApagaTabelaNomesNaoFiscais();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Programs four rates in sequence, each checked right after its call. Nothing stops the
		/// sequence on a bad return, so a failed second call is still followed by the third and
		/// fourth. The first three pass 0 and the last passes 1 as second argument.
		/// </summary>
		private void ProgramarAliquotaMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaAliquota("1200", 0);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaAliquota("1800", 0);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaAliquota("2500", 0);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaAliquota("0500", 1);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();   
		}

		/// <summary>
		/// Names totalizers 1, 2 and 3 in turn, each call checked before the next starts.
		/// </summary>
		private void nomeiaToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_NomeiaTotalizadorNaoSujeitoIcms (1, "-1 RETIRADA");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();		
			IRetorno = BRASATOR.ECFSWEDA.ECF_NomeiaTotalizadorNaoSujeitoIcms (2, "FUNDO DE CAIXA");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			IRetorno = BRASATOR.ECFSWEDA.ECF_NomeiaTotalizadorNaoSujeitoIcms (3, "PAGAMENTOS");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// No arguments; the call itself decides the change, and the form passes no time or date.
		/// </summary>
		private void ProgramaHorarioVeraoMenuItem_Click(object sender, System.EventArgs e)
		{		
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaHorarioVerao ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Programs three payment names, all with the same second argument "1", each checked on its
		/// own.
		/// </summary>
		private void ProgramarFormaPagamentoMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaFormaPagamentoMFD ("CHEQUE", "1");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaFormaPagamentoMFD ("CARTAO", "1");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaFormaPagamentoMFD ("TICKET", "1");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Names report index "02". AbreRelatorioGerencialMDFMenuItem_Click opens index "03", not
		/// this one.
		/// </summary>
		private void NomeiaRelatorioGerencialMFDMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_NomeiaRelatorioGerencialMFD("02","Relatorio Gerencial");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
	
		/// <summary>
		/// Sends a fixed operator name string.
		/// </summary>
		private void ProgramarOperadorMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaOperador("Joao" );
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// No-argument call, checked in the usual way.
		/// </summary>
		private void ProgramaZautoMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ZAUTO ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Only Analisa_Retorno_ECF follows this call.
		/// </summary>
		private void ProgramarArredondamentoMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaArredondamento();
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Mirrors the rounding item, with the truncation call in its place.
		/// </summary>
		private void ProgramarTruncamentoMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaTruncamento();
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// Each Sintegra report item is a single no-argument call followed by the two analysis
		/// calls.
		/// </summary>
		private void relatorioTipo60MestreToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_RelatorioTipo60Mestre();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// The menu text reads "Relatorio Tipo 60", but the function called is RegistrosTipo60.
		/// </summary>
		private void relatorioTipo60ToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_RegistrosTipo60();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Analytic Type 60 report, with no parameters passed.
		/// </summary>
		private void relatorioTipo60AnalisticoToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_RelatorioTipo60Analitico ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// MFD variant of the analytic report, also without parameters.
		/// </summary>
		private void relatorioTipo60AnaliticoMFDToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_RelatorioTipo60AnaliticoMFD();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Mapa Resumo with no parameters.
		/// </summary>
		private void MapaResumoMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_MapaResumo ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// The menu text says MDF, but the call made is MapaResumoMFD.
		/// </summary>
		private void MapaResumoMDFMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_MapaResumoMFD ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// The coupon counter is read into a six-space buffer and shown as returned.
		/// abreComprovanteNaoFiscalVinculadoToolStripMenuItem_Click reads the same counter before
		/// it opens a linked receipt.
		/// </summary>
		private void CupomFiscalToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			StringBuilder sCupom = new StringBuilder ("      ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_ContadorCupomFiscalMFD(sCupom);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sCupom.ToString();	
		}
		
		private void CupomCanceladoMenuItem_Click(object sender, System.EventArgs e)
		{
			// Four-space buffer for the count of cancelled coupons.
			StringBuilder sNumCupomCan = new StringBuilder ("    ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_NumeroCuponsCancelados(sNumCupomCan);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sNumCupomCan.ToString();	
		}
		
		private void CupomNaoFiscalMenuItem_Click(object sender, System.EventArgs e)
		{
			// Six-space buffer for the non-fiscal operation count.
			StringBuilder sNumCupomNAOFiscal = new StringBuilder ("      ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_NumeroOperacoesNaoFiscais(sNumCupomNAOFiscal);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sNumCupomNAOFiscal.ToString();	
		}
		
		private void IntervencaoMenuItem_Click(object sender, System.EventArgs e)
		{
			// Four-space buffer for the intervention count.
			StringBuilder sNumIntervencoes = new StringBuilder ("    ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_NumeroIntervencoes(sNumIntervencoes);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sNumIntervencoes.ToString();	

		}
		
		private void GrandeTotalMenuItem_Click(object sender, System.EventArgs e)
		{
			// Wide space-filled buffer for the grand total, shown as the text the call returns,
			// without numeric parsing.
			StringBuilder sGrandeTotal = new StringBuilder ("                  ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_GrandeTotal(sGrandeTotal);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sGrandeTotal.ToString();	
		}
		
		private void DataMovimentoMenuItem_Click(object sender, System.EventArgs e)
		{
			// Six-space buffer for the movement date, shown without reformatting.
			StringBuilder sDataMovimento = new StringBuilder ("      ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_DataMovimento(sDataMovimento);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sDataMovimento.ToString();	
		}
		
		private void DataMovimentoUltiRZMenuItem_Click(object sender, System.EventArgs e)
		{
			// Same buffer size for the date of the last Z reduction.
			StringBuilder sDataMovimentoZ = new StringBuilder ("      ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_DataMovimentoUltimaReducaoMFD(sDataMovimentoZ);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		    BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = sDataMovimentoZ.ToString();	
		}
		
		private void CancelaItemGenericoMenuItem_Click(object sender, System.EventArgs e)
		{
			// Passes "001", the same string that the VendeItem calls in this form receive as their
			// first argument.
			IRetorno = BRASATOR.ECFSWEDA.ECF_CancelaItemGenerico("001");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// Single no-argument call, checked the usual way.
		/// </summary>
		private void AbreGavetaMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_AcionaGaveta();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		/// <summary>
		/// The out parameter is always assigned by the call signature. Only 1 shows "Gaveta
		/// Fechada"; any other value shows "Gaveta Aberta". The label then shows the raw number,
		/// for example "0".
		/// </summary>
		private void VerificaEstadoGavetaMenuItem_Click(object sender, System.EventArgs e)
		{
			int sGavetaClosed;
			IRetorno = BRASATOR.ECFSWEDA.ECF_VerificaEstadoGaveta(out sGavetaClosed);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			if (sGavetaClosed == 1)
			{
				MessageBox.Show("Gaveta  Fechada ", "ECF .NET BRASATOR", MessageBoxButtons.OK);
			}
			else
			{
				MessageBox.Show("Gaveta Aberta", "ECF .NET BRASATOR", MessageBoxButtons.OK);
			}
			lblMensagem.Text = sGavetaClosed.ToString();
		}

		/// <summary>
		/// Opens a new, non-modal Form2 on every click. This window stays usable, and several
		/// copies can be open at once.
		/// </summary>
		private void pathRegistryToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			Form2 form2 = new Form2();
			form2.Show(); 			
		}
		
		/// <summary>
		/// No arguments; checked the usual way.
		/// </summary>
		private void RegistryDefaultMenuItem_Click(object sender, System.EventArgs e)
		{
			
			IRetorno = BRASATOR.ECFSWEDA.ECF_Registry_Default();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();			
		}
	
		/// <summary>
		/// Layout string passed unchanged, with "001" as the layout slot.
		/// imprimeChequeToolStripMenuItem_Click passes the same "001".
		/// </summary>
		private void leiauteChequeMenuItem_Click(object sender, System.EventArgs e)
		{
			string pLeitura = "005055005020010005030005050060060065070010035003005013007009011";
			
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramarLeiauteCheque("001",pLeitura);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();      
		}
		
		/// <summary>
		/// The label echoes the name that was sent, whatever result the call returned.
		/// </summary>
		private void ProgramarMoedaSingularMenuItem_Click(object sender, System.EventArgs e)
		{
			string pMoedaSingular = "Real";
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaMoedaSingular(pMoedaSingular);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = pMoedaSingular;
		}
		
		/// <summary>
		/// Same pattern as the singular item: send the fixed name, check it, then echo it in the
		/// label.
		/// </summary>
		private void ProgramarMoedaPluralMenuItem_Click(object sender, System.EventArgs e)
		{
			string pMoedaPlural  = "Reais";			
			IRetorno = BRASATOR.ECFSWEDA.ECF_ProgramaMoedaPlural(pMoedaPlural);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			lblMensagem.Text = pMoedaPlural;
		}

		/// <summary>
		/// The status arrives through an out parameter, separate from IRetorno.
		/// </summary>
		private void verificaToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			int pCodigoStatus;
			IRetorno = BRASATOR.ECFSWEDA.ECF_VerificaStatusCheque(out pCodigoStatus);
    		BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
    		BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			// Codes 1 to 4 each set a fixed message with the number appended, and case 3 gives "3
			// Cheque posicionado3". Any other code leaves the label as it was.
			switch (pCodigoStatus)
			{
				case 1: { lblMensagem.Text = "1 Impressora ok. " + pCodigoStatus.ToString();
						    break;}            	
				case 2: { lblMensagem.Text = "2 Cheque em impressão" + pCodigoStatus.ToString();
							break;}
				case 3: { lblMensagem.Text = "3 Cheque posicionado" + pCodigoStatus.ToString();
							break;}
				case 4: { lblMensagem.Text = "4 Aguardando o posicionamento do cheque." + pCodigoStatus.ToString();
							break;}
			}
		}
		
		private void imprimeChequeToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Uses layout "001", the slot leiauteChequeMenuItem_Click programs. The amount is
			// "50,00" and the date a dd/MM/yy string.
			IRetorno = BRASATOR.ECFSWEDA.ECF_ImprimeCheque("001", "50,00" , "Brasator","São Paulo" , "21/12/06", "Fim Imprime Cheque");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF(); 
		}
		
		private void imprimeCopiaChequeToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// No-argument call, checked the usual way.
			IRetorno = BRASATOR.ECFSWEDA.ECF_ImprimeCopiaCheque();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();      
		}
		
		/// <summary>
		/// Sends a city string and a payee name string, with no layout index.
		/// </summary>
		private void IncluiCidadeFavorecidoMenuItem_Click(object sender, System.EventArgs e)
		{
			IRetorno = BRASATOR.ECFSWEDA.ECF_IncluiCidadeFavorecido("São Paulo" , "BRASATOR");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
	
		private void SuprimentoToolStripMenuItem_Click(object sender, System.EventArgs e)
		{			
			// Suprimento with "100,00" and an upper-case "DINHEIRO" label.
			IRetorno = BRASATOR.ECFSWEDA.ECF_Suprimento("100,00"  , "DINHEIRO" );
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void SangriaToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Sangria takes only the amount, here "50,00".
			IRetorno = BRASATOR.ECFSWEDA.ECF_Sangria("50,00"   );
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void FundoDeCaixaToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Makes the same Suprimento call as SuprimentoToolStripMenuItem_Click with the same
			// amount; only the label's letter case differs.
			IRetorno = BRASATOR.ECFSWEDA.ECF_Suprimento("100,00", "Dinheiro" );
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void AbreRecebimentoToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// First of the three MFD receipt items, used in menu order: open here,
			// EfetuaRecebimentoNaoFiscalMFD next, FechaRecebimentoNaoFiscalMFD last. All use index
			// "07".
			IRetorno = BRASATOR.ECFSWEDA.ECF_AbreRecebimentoNaoFiscal("07"  , "A", "$", "2,00", "22,50"  , "ignorado");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void EfetuaRecebimentoNaoFiscalMFDToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Middle step, adding "50,00" to index "07".
			IRetorno = BRASATOR.ECFSWEDA.ECF_EfetuaRecebimentoNaoFiscalMFD("07" , "50,00" );
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void FechaRecebimentoNaoFiscalToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Final step; the argument is the closing message text.
			IRetorno = BRASATOR.ECFSWEDA.ECF_FechaRecebimentoNaoFiscalMFD("Boas Compras Volte Sempre |Funções MFD|" );
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void abreRecebimentoToolStripMenuItem1_Click(object sender, System.EventArgs e)
		{
			// Opens with index "02" and passes empty strings for the three middle arguments.
			IRetorno = BRASATOR.ECFSWEDA.ECF_AbreRecebimentoNaoFiscal("02" , "", "" , "", "50,00" , "Connect/C" );
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		/// <summary>
		/// Wired to the parent menu item's Click. The body is empty, so clicking the parent only
		/// opens its drop-down.
		/// </summary>
		private void RecebimentoNãoFiscalToolStripMenuItem1_Click(object sender, System.EventArgs e)
		{

		}

		private void fechaRToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Makes the same call as fechaComprovanteNaoFiscalVinculadoToolStripMenuItem_Click.
			IRetorno = BRASATOR.ECFSWEDA.ECF_FechaComprovanteNaoFiscalVinculado();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();	
		}
		
		private void AbreRelatorioGerencialMenuItem_Click(object sender, System.EventArgs e)
		{
			// The text box is shown before the report opens, so the user can type text and then
			// send it with enviaTexto, relatorioGerencial or usaRelatorioGerencialMDF.
			txtTextoNaoFiscal.Visible = true;
			IRetorno = BRASATOR.ECFSWEDA.ECF_AbreRelatorioGerencial();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();			
		}
		
		private void AbreRelatorioGerencialMDFMenuItem_Click(object sender, System.EventArgs e)
		{
			// Opens report index "03" and shows the text box for the same follow-up sending items.
			txtTextoNaoFiscal.Visible = true;
			IRetorno = BRASATOR.ECFSWEDA.ECF_AbreRelatorioGerencialMFD("03" );
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();			
		}
		
		private void enviaTextoToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Shows the box and sends its current text in the same click. If the box was hidden,
			// the text sent is whatever it already held, empty at startup.
			txtTextoNaoFiscal.Visible = true;
			try
			{
				IRetorno = BRASATOR.ECFSWEDA.ECF_EnviarTextoCNF(txtTextoNaoFiscal.Text);
			}
			catch (Exception eEnviarTextoCNF)
			{
				// The exception's message is the body and the fixed note the title; 618 matches the
				// MaxLength of txtTextoNaoFiscal. The call gave no return, so there is none to
				// analyse. The two handlers below do the same.
				MessageBox.Show (eEnviarTextoCNF.Message, @"String Maior que 618 Caracter");
				return;
			}
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void relatorioGerencialToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Same show-and-send pattern as enviaTextoToolStripMenuItem_Click, through
			// RelatorioGerencial. Any exception ends the handler before analysis.
			txtTextoNaoFiscal.Visible = true;
			try 
			{
				IRetorno = BRASATOR.ECFSWEDA.ECF_RelatorioGerencial(txtTextoNaoFiscal.Text);
			}
			catch (Exception eRelatorioGerencial)
			{
				MessageBox.Show (eRelatorioGerencial.Message, @"String Maior que 618 Caracter");
				return;
			}
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void usaRelatorioGerencialMDFToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// MFD variant of the same pattern, sending the box text to UsaRelatorioGerencialMFD.
			txtTextoNaoFiscal.Visible = true;
			try 
			{
				IRetorno = BRASATOR.ECFSWEDA.ECF_UsaRelatorioGerencialMFD (txtTextoNaoFiscal.Text);
			} 
			catch (Exception eUsaRelatorioGerencialMFD)
			{
				MessageBox.Show (eUsaRelatorioGerencialMFD.Message, @"String Maior que 618 Caracter");
				return;
			}
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void fechaToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Closes the report before clearing and hiding the box, so the box is reset even when
			// the close call fails.
			IRetorno = BRASATOR.ECFSWEDA.ECF_FechaRelatorioGerencial();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
			txtTextoNaoFiscal.Text = "";
			txtTextoNaoFiscal.Visible = false;
		}

		private void iniciaModoTEFToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Pairs with finalizaModoTEFToolStripMenuItem_Click; the TEF items between them are
			// meant to run after this one.
			IRetorno = BRASATOR.ECFSWEDA.ECF_IniciaModoTEF ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void abreComprovanteNaoFiscalVinculadoToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Reads the current coupon counter into sCupom and shows it. The counter call's return
			// is not stored.
			StringBuilder sCupom = new StringBuilder ("      ");
			BRASATOR.ECFSWEDA.ECF_ContadorCupomFiscalMFD(sCupom);
			lblMensagem.Text = sCupom.ToString();
			// Passes the counter text read above as the third argument, so the linked receipt
			// refers to the number just displayed. For example, "000123" is both shown and sent.
			IRetorno = BRASATOR.ECFSWEDA.ECF_AbreComprovanteNaoFiscalVinculado ("Cartao","100,00",sCupom.ToString ()); 
			// Only Analisa_Retorno_ECF runs after this call. The box is then shown for the usa...
			// items that send text into the receipt.
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();					
			txtTextoNaoFiscal.Visible = true;
			
		}
		
		private void usaComprovanteNaoFiscalVinculadoToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			txtTextoNaoFiscal.Visible = true;
			// The text is copied before the call, so later edits in the box do not affect this
			// send.
			string Texto = txtTextoNaoFiscal.Text;
			try 
			{
				IRetorno = BRASATOR.ECFSWEDA.ECF_UsaComprovanteNaoFiscalVinculado (Texto);
			} 
			catch (OverflowException eUsaComprovanteNaoFiscalVinculado)
			{
				// Only OverflowException is caught here. Any other exception leaves the handler
				// before the analysis calls. The same applies in
				// usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem_Click.
				MessageBox.Show (@"String Maior que 618 Caracter", eUsaComprovanteNaoFiscalVinculado.Message);
			}
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void fechaComprovanteNaoFiscalVinculadoToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Closes the linked receipt and is checked the usual way. The box is not hidden here.
			IRetorno = BRASATOR.ECFSWEDA.ECF_FechaComprovanteNaoFiscalVinculado ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void usaComprovanteNaoFiscalVinculadoTEFToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// TEF variant of usaComprovanteNaoFiscalVinculadoToolStripMenuItem_Click, with the
			// same copy-then-send steps.
			txtTextoNaoFiscal.Visible = true;
			string Texto = txtTextoNaoFiscal.Text;
			try 
			{
                IRetorno = BRASATOR.ECFSWEDA.ECF_UsaComprovanteNaoFiscalVinculadoTEF(Texto);
			} 
			catch (OverflowException eUsaComprovanteNaoFiscalVinculadoTEF)
			{
				MessageBox.Show (@"String Maior que 618 Caracter", eUsaComprovanteNaoFiscalVinculadoTEF.Message);
			}
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void reimpressaoNaoFiscalVinculadoMFDToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// No-argument call; only Analisa_Retorno_Dll follows.
			IRetorno = BRASATOR.ECFSWEDA.ECF_ReimpressaoNaoFiscalVinculadoMFD();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		}
		
		private void segundaViaNaoFiscalVinculadoMFDToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Same shape as the reprint item, calling SegundaViaNaoFiscalVinculadoMFD.
			IRetorno = BRASATOR.ECFSWEDA.ECF_SegundaViaNaoFiscalVinculadoMFD ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
		}
		
		private void finalizaModoTEFToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Ends the mode that iniciaModoTEFToolStripMenuItem_Click starts.
			IRetorno = BRASATOR.ECFSWEDA.ECF_FinalizaModoTEF ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		private void estornoNaoFiscalVinculadoMFDToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Three fixed text arguments identify the consumer; no amount or counter is passed.
			IRetorno = BRASATOR.ECFSWEDA.ECF_EstornoNaoFiscalVinculadoMFD ("ID Consumidor" ,"Consumidor", "Cliente Exemplo" );
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void tEFImprimirRespostaCartaoToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Reads a fixed file path, also used by the other two TEF file items, with "Cartao",
			// "0" and "100,00".
			IRetorno = BRASATOR.ECFSWEDA.ECF_TEF_ImprimirRespostaCartao (@"C:\arquivo.txt","Cartao", "0", "100,00");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void tEFImprimirRespostaToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Same file path as the card-response item, without the amount argument.
			IRetorno = BRASATOR.ECFSWEDA.ECF_TEF_ImprimirResposta (@"C:\arquivo.txt", "Cartao", "0");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void tEFFechaRelatorioToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// No-argument call, checked the usual way.
			IRetorno = BRASATOR.ECFSWEDA.ECF_TEF_FechaRelatorio ();
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void tEFEsperarArquivoToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Same file path with "25" and "0" as the remaining arguments.
			IRetorno = BRASATOR.ECFSWEDA.ECF_TEF_EsperarArquivo (@"C:\arquivo.txt", "25", "0");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void relatorioGerencialTEFToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Shows and sends the box text like the other report items, but with no try/catch. An
			// exception here leaves the handler and reaches the WinForms event loop.
			txtTextoNaoFiscal.Visible = true;
			string Texto = txtTextoNaoFiscal.Text;
			IRetorno = BRASATOR.ECFSWEDA.ECF_RelatorioGerencialTEF (Texto);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}
		
		private void usaRelatorioGerencialMFDTEFToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Same unguarded show-and-send pattern, for the MFD TEF report call.
			txtTextoNaoFiscal.Visible = true;
			string Texto = txtTextoNaoFiscal.Text;
			IRetorno = BRASATOR.ECFSWEDA.ECF_UsaRelatorioGerencialMFDTEF (Texto);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		private void iniciaToolStripMenuItem_Click(object sender, System.EventArgs e)
		{
			// Starts closing with three fixed strings, "D", "$" and "2000". Payment and final
			// closing are left to the other Fechamento and Totalizar items.
			IRetorno = BRASATOR.ECFSWEDA.ECF_IniciaFechamentoCupom ("D", "$", "2000");
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();
		}

		private void retornaIndiceTotalizadoresToolStripMenuItem_Click(object sender, EventArgs e)
		{
			// Two-space buffer for the index, shown raw in the label after both analysis calls.
			StringBuilder buffer= new StringBuilder ("  ");
			IRetorno = BRASATOR.ECFSWEDA.ECF_RetornaIndiceComprovanteNaoFiscal(buffer);
			BRASATOR.ECFSWEDA.Analisa_Retorno_Dll(IRetorno);
			BRASATOR.ECFSWEDA.Analisa_Retorno_ECF();		
			lblMensagem.Text = buffer.ToString();
		}
	}
}
