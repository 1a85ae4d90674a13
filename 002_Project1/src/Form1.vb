''' <summary>
''' Builds the main window in code: a menu strip whose twelve top-level entries group the commands,
''' and a list box filling the rest of the window. Each drop-down caption is the name of the
''' parameterless routine that its click handler calls, and Ui.Click in the tests finds commands by
''' that same caption text. The routines show their answers in List1. List1 is Friend so they can
''' reach it through the form's default instance. The menu is registered as MainMenuStrip, and that
''' is the entry point the tests walk to reach each item.
''' </summary>
Public Class Form1
    Inherits Form

    ' The modules list their answers here.
    Friend List1 As ListBox

    ''' <summary>
    ''' Every instance builds its controls here, including the default instance that Program.Main
    ''' runs.
    ''' </summary>
    Public Sub New()
        ' Flow layout wraps the top-level entries onto further rows when they are wider than the
        ' client area, instead of sending them to an overflow button.
        Dim Menu1 As New MenuStrip With {.LayoutStyle = ToolStripLayoutStyle.Flow}
        ' M is reassigned at the start of each group, and the DropDownItems.Add calls that follow
        ' attach to that group until the next assignment.
        Dim M As ToolStripMenuItem
        ' With IntegralHeight off, the docked list fills its area exactly instead of shrinking to
        ' a whole number of rows.
        List1 = New ListBox With {.Name = "List1", .Dock = DockStyle.Fill, .IntegralHeight = False}

        ' The group is added to the strip before its children, and the order of these additions is
        ' the left-to-right order of the groups.
        M = New ToolStripMenuItem("Identificação") : Menu1.Items.Add(M)
        ' This Add(text, image, onClick) overload takes Nothing for no image, and the lambda
        ' adapts the parameterless routine to the click event by ignoring sender and arguments.
        M.DropDownItems.Add("VersaoDll", Nothing, Sub() VersaoDll())
        M.DropDownItems.Add("VersaoFirmwareMFD", Nothing, Sub() VersaoFirmwareMFD())
        M.DropDownItems.Add("NumSerieMFD", Nothing, Sub() NumSerieMFD())
        M.DropDownItems.Add("SerieMemoriaMFD", Nothing, Sub() SerieMemoriaMFD())

        M = New ToolStripMenuItem("Tabelas") : Menu1.Items.Add(M)
        M.DropDownItems.Add("Aliquotas", Nothing, Sub() Aliquotas())
        M.DropDownItems.Add("TotalizadoresNaoFiscais", Nothing, Sub() TotalizadoresNaoFiscais())

        ' Captions must stay unique within one drop-down, because Ui.Click selects items with
        ' Single and would throw on a duplicate.
        M = New ToolStripMenuItem("Totalizadores") : Menu1.Items.Add(M)
        M.DropDownItems.Add("Acrescimos", Nothing, Sub() Acrescimos())
        M.DropDownItems.Add("Descontos", Nothing, Sub() Descontos())
        M.DropDownItems.Add("ValorFormaPagamento", Nothing, Sub() ValorFormaPagamento())
        M.DropDownItems.Add("ValorTotalizadorNaoFiscal", Nothing, Sub() ValorTotalizadorNaoFiscal())
        M.DropDownItems.Add("VerificaRecebimentoNaoFiscal", Nothing, Sub() VerificaRecebimentoNaoFiscal())
        M.DropDownItems.Add("Cancelamentos", Nothing, Sub() Cancelamentos())
        M.DropDownItems.Add("GrandeTotal", Nothing, Sub() GrandeTotal())
        M.DropDownItems.Add("VerificaTotalizadoresParciais", Nothing, Sub() VerificaTotalizadoresParciais())

        M = New ToolStripMenuItem("Contadores") : Menu1.Items.Add(M)
        M.DropDownItems.Add("NumIntervencoes", Nothing, Sub() NumIntervencoes())
        M.DropDownItems.Add("NumCupomFiscal", Nothing, Sub() NumCupomFiscal())
        M.DropDownItems.Add("NumCuponsCancelados", Nothing, Sub() NumCuponsCancelados())
        M.DropDownItems.Add("OperacoesNaoFiscais", Nothing, Sub() OperacoesNaoFiscais())
        M.DropDownItems.Add("ContTotalizadoresNaoFiscais", Nothing, Sub() ContTotalizadoresNaoFiscais())
        M.DropDownItems.Add("RGerencial", Nothing, Sub() RGerencial())
        M.DropDownItems.Add("NumComprovantesCredito", Nothing, Sub() NumComprovantesCredito())
        M.DropDownItems.Add("OperacoesNFCanceladas", Nothing, Sub() OperacoesNFCanceladas())
        M.DropDownItems.Add("ContadorMFD", Nothing, Sub() ContadorMFD())
        M.DropDownItems.Add("ContadorRG", Nothing, Sub() ContadorRG())
        M.DropDownItems.Add("ContadorRZ", Nothing, Sub() ContadorRZ())

        M = New ToolStripMenuItem("Cupom") : Menu1.Items.Add(M)
        M.DropDownItems.Add("UltimoItemVendido", Nothing, Sub() UltimoItemVendido())
        M.DropDownItems.Add("SubTotalCF", Nothing, Sub() SubTotalCF())
        M.DropDownItems.Add("SubTotalCNF", Nothing, Sub() SubTotalCNF())
        M.DropDownItems.Add("ValorPagoUltimoCupom", Nothing, Sub() ValorPagoUltimoCupom())
        M.DropDownItems.Add("NumeroCupom", Nothing, Sub() NumeroCupom())
        M.DropDownItems.Add("VerificaFormasPagamento", Nothing, Sub() VerificaFormasPagamento())

        M = New ToolStripMenuItem("Estado da Impressora") : Menu1.Items.Add(M)
        M.DropDownItems.Add("ImpressoraLigada", Nothing, Sub() ImpressoraLigada())
        M.DropDownItems.Add("FlagsFiscais", Nothing, Sub() FlagsFiscais())
        M.DropDownItems.Add("EstadoImpressora", Nothing, Sub() EstadoImpressora())
        M.DropDownItems.Add("RetornoImpressora", Nothing, Sub() RetornoImpressora())
        M.DropDownItems.Add("StatusEstendido", Nothing, Sub() StatusEstendido())

        M = New ToolStripMenuItem("Memória de Fita Detalhe") : Menu1.Items.Add(M)
        M.DropDownItems.Add("PercentualLivreMFD", Nothing, Sub() PercentualLivreMFD())
        M.DropDownItems.Add("TotalLivreMFD", Nothing, Sub() TotalLivreMFD())
        M.DropDownItems.Add("ReducoesRestantes", Nothing, Sub() ReducoesRestantes())
        M.DropDownItems.Add("TamanhoTotalMFD", Nothing, Sub() TamanhoTotalMFD())
        M.DropDownItems.Add("DataMovimento", Nothing, Sub() DataMovimento())

        M = New ToolStripMenuItem("Datas e Reduções") : Menu1.Items.Add(M)
        M.DropDownItems.Add("DataHoraUltimoDocumento", Nothing, Sub() DataHoraUltimoDocumento())
        M.DropDownItems.Add("DataHoraReducao", Nothing, Sub() DataHoraReducao())
        M.DropDownItems.Add("DataMovimentoUltimaReducao", Nothing, Sub() DataMovimentoUltimaReducao())
        M.DropDownItems.Add("COOInicialFinal", Nothing, Sub() COOInicialFinal())
        M.DropDownItems.Add("GTInicialFinal", Nothing, Sub() GTInicialFinal())
        M.DropDownItems.Add("GTUltimaReducao", Nothing, Sub() GTUltimaReducao())
        M.DropDownItems.Add("DadosUltimaReducao", Nothing, Sub() DadosUltimaReducao())
        M.DropDownItems.Add("MapaResumo", Nothing, Sub() MapaResumo())

        M = New ToolStripMenuItem("Sintegra") : Menu1.Items.Add(M)
        M.DropDownItems.Add("RegistrosTipo60", Nothing, Sub() RegistrosTipo60())
        M.DropDownItems.Add("RelatorioTipo60Mestre", Nothing, Sub() RelatorioTipo60Mestre())
        M.DropDownItems.Add("RelatorioTipo60AnaliticoMFD", Nothing, Sub() RelatorioTipo60AnaliticoMFD())

        M = New ToolStripMenuItem("Cancelamento") : Menu1.Items.Add(M)
        ' The Cancelamento and Relatório Gerencial groups each hold a single entry.
        M.DropDownItems.Add("CancelarCupom", Nothing, Sub() CancelarCupom())

        M = New ToolStripMenuItem("Relatório Gerencial") : Menu1.Items.Add(M)
        M.DropDownItems.Add("RelatorioGerencial", Nothing, Sub() RelatorioGerencial())

        M = New ToolStripMenuItem("Caixa") : Menu1.Items.Add(M)
        M.DropDownItems.Add("SaidaDeCaixa_Sangria", Nothing, Sub() SaidaDeCaixa_Sangria())
        M.DropDownItems.Add("EntradaSuprimentos", Nothing, Sub() EntradaSuprimentos())
        M.DropDownItems.Add("RecebimentosNaoFiscais", Nothing, Sub() RecebimentosNaoFiscais())
        M.DropDownItems.Add("CupomNaoFiscalSaidaDeCaixa", Nothing, Sub() CupomNaoFiscalSaidaDeCaixa())
        M.DropDownItems.Add("CupomNaoFiscal", Nothing, Sub() CupomNaoFiscal())

        ' List1 is added before the menu so that docking places the menu (docked top) first and
        ' the Fill list takes only what remains; in the reverse order the list would extend under
        ' the menu.
        Controls.Add(List1)
        Controls.Add(Menu1)
        ' MainMenuStrip is the collection the tests read to locate each top-level group.
        MainMenuStrip = Menu1
        ' ClientSize sets the inner area, excluding border and title bar, to 640 by 400.
        ClientSize = New Drawing.Size(640, 400)
        Text = "Project1"
    End Sub

End Class
