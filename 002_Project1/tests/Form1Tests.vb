''' <summary>
''' Checks each menu group of the form against the printer library. The tests prepare state with the
''' declared calls in Impressora, click items by caption, and compare two things: the message-box
''' texts that each click returns, and the lines the routines leave in List1. Ui gives every test a
''' fresh folder as current directory, so the tape file FITA.TXT and the Sintegra files are read
''' from there. All tests share the one default form, which is why List1 is cleared between separate
''' checks inside a test. Expected amounts are traced from the sales made, with each Vende item
''' worth 4,00.
''' </summary>
Public Class Form1Tests
    Inherits Ui

    ''' <summary>
    ''' Hoje formats the current clock for the date and time fields that the printer stamps into its
    ''' replies.
    ''' </summary>
    Private Shared Function Hoje(Formato As String) As String
        Return Now.ToString(Formato)
    End Function

    ''' <summary>
    ''' Fita reads the whole tape file on every access, so each read includes whatever has been
    ''' printed since the last one.
    ''' </summary>
    Private ReadOnly Property Fita As String
        Get
            Return File.ReadAllText(Path.Combine(Pasta, "FITA.TXT"))
        End Get
    End Property

    ''' <summary>
    ''' Runs the real entry point. A timer inspects the form once the message loop is running and
    ''' then closes it, which ends Application.Run.
    ''' </summary>
    <Fact>
    Public Sub V1_Start_OpensTheDefaultForm1WithList1AndItsMenus()
        Dim Aberta As Global.Project1.Form1 = Nothing
        Dim Padrao As Boolean
        Dim Menus As String() = Nothing
        ' This is a Windows Forms timer: Tick fires on the UI thread inside the loop that
        ' Application.Run starts, so the handler can read and close the form.
        Dim Relogio As New Timer With {.Interval = 50}
        AddHandler Relogio.Tick, Sub()
                                     Aberta = Application.OpenForms.OfType(Of Global.Project1.Form1)().FirstOrDefault()
                                     ' Ticks that arrive before the form is open do nothing and
                                     ' retry on the next interval.
                                     If Aberta Is Nothing Then Return
                                     ' Padrao holds only when Main ran the default instance itself
                                     ' and List1 is a direct child control of it.
                                     Padrao = Aberta Is Global.Project1.My.MyProject.Forms.Form1 AndAlso Aberta.Controls.Contains(Aberta.List1)
                                     Menus = Aberta.MainMenuStrip.Items.Cast(Of ToolStripItem)().Select(Function(I) I.Text).ToArray()
                                     Aberta.Close()
                                 End Sub
        Relogio.Start()
        ' Invoke blocks until the form closed by the timer ends the message loop.
        GetType(Global.Project1.Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {})
        Relogio.Dispose()
        Assert.True(Padrao)
        ' 12 is the number of top-level groups that Form1's constructor adds.
        Assert.Equal(12, Menus.Length)
        Assert.Contains("Caixa", Menus)
    End Sub

    <Fact>
    Public Sub V2_Identificacao_ListsTheVersionsAndSerialNumbers()
        ' VersaoDll opens a single status box whose status is 1.
        Assert.Equal({" 'Versão da Dll' " & vbCrLf & "Status: 1"}, Click("Identificação", "VersaoDll"))
        Click("Identificação", "VersaoFirmwareMFD")
        Click("Identificação", "NumSerieMFD")
        ' SerieMemoriaMFD opens two boxes, the thermal-printer notice first and then its status.
        Assert.Equal({"Função utilizada somente nas Impressoras Térmicas", " 'Nº de Série - MFD' " & vbCrLf & "Status: 1"}, Click("Identificação", "SerieMemoriaMFD"))
        ' Four lines result from the four clicks; NumSerieMFD and SerieMemoriaMFD both list the
        ' same serial.
        Assert.Equal({"Versão da dll: 1.0.0.0  ", "Versão do Firmware: 010600", "Nº de Série: SW0612000000042MFD01", "Nº de Série: SW0612000000042MFD01"}, Linhas)
    End Sub

    <Fact>
    Public Sub V3_Tabelas_ListsEveryProgrammedRateAndTotalizerByNumber()
        ' Rates are listed by programming order, so 1200 becomes 01 and 0500 becomes 04.
        For Each Aliquota In {"1200", "1800", "2500", "0500"}
            ECF_ProgramaAliquota(Aliquota, If(Aliquota = "0500", 1, 0))
        Next
        ECF_NomeiaTotalizadorNaoSujeitoIcms(1, "-1 RETIRADA")
        ECF_NomeiaTotalizadorNaoSujeitoIcms(2, "FUNDO DE CAIXA")
        Click("Tabelas", "Aliquotas")
        ' The fourth rate keeps 60 trailing spaces and is followed by an empty line, exactly as
        ' the routine lists them.
        Assert.Equal({"Alíquotas: ", "    01: 1200", "    02: 1800", "    03: 2500", "    04: 0500" & Space(60), ""}, Linhas)
        Janela.List1.Items.Clear()
        Click("Tabelas", "TotalizadoresNaoFiscais")
        ' 31 lines are a heading plus slots 01 through 30. Names are padded to 19 characters, e.g.
        ' "-1 RETIRADA" has 11 characters plus 8 spaces.
        Assert.Equal(31, Linhas.Count)
        Assert.Equal({"Totalizadores:", "    01: -1 RETIRADA        ", "    02: FUNDO DE CAIXA     ", "    03: " & Space(19)}, Linhas.Take(4))
        Assert.Equal("    30: " & Space(19), Linhas.Last())
    End Sub

    <Fact>
    Public Sub V4_Totalizadores_FollowTheSalesAndReceipts()
        ' CHEQUE is programmed so that the non-fiscal coupon at the end can be paid with it, which
        ' keeps its 100,00 out of the cash total.
        ECF_ProgramaAliquota("1200", 0)
        ECF_ProgramaFormaPagamentoMFD("CHEQUE", "1")
        ' Worked trace: 3 × 4,00 = 12,00, minus the cancelled item 4,00, plus an addition of 5,00
        ' gives 13,00. The second coupon is 10 × 4,00 = 40,00 minus a 20,00 discount, giving
        ' 20,00.
        Vende(3)
        ECF_CancelaItemAnterior()
        ECF_IniciaFechamentoCupom("A", "$", "5,00")
        Paga("20,00")
        Vende(10)
        ECF_IniciaFechamentoCupom("D", "$", "2000")
        Paga("20,00")
        Click("Caixa", "EntradaSuprimentos")
        Click("Caixa", "CupomNaoFiscal")
        Janela.List1.Items.Clear()
        For Each Item In {"Acrescimos", "Descontos", "ValorFormaPagamento", "ValorTotalizadorNaoFiscal", "Cancelamentos", "GrandeTotal"}
            ' Each of these items opens exactly one box, a status notice that begins with " '", so
            ' only the first two characters are compared.
            Assert.Equal({" '"}, Click("Totalizadores", Item).Select(Function(T) T.Substring(0, 2)))
        Next
        ' Cash is 13,00 + 20,00 + 100,00 of supply = 133,00. GT counts gross sales, 12,00 + 40,00
        ' = 52,00, and is not reduced by the cancellation or the discount.
        Assert.Equal({"Acréscimo: 00000000000500", "Desconto: 00000000002000", "Valor de Pagamento (Dinheiro) : 00000000013300",
                      "Valor do Totalizador (Suprimento) : 00000000010000", "Cancelamentos: 00000000000400", "GT: 000000000000005200"}, Linhas)
        Janela.List1.Items.Clear()
        Click("Totalizadores", "VerificaRecebimentoNaoFiscal")
        Assert.Equal({"", "Recebimentos: ", "    01: " & Space(19) & "00000000010000", "    02: " & Space(19) & "00000000000000"}, Linhas.Take(4))
        Assert.Equal(33, Linhas.Count)
        Janela.List1.Items.Clear()
        Click("Totalizadores", "VerificaTotalizadoresParciais")
        ' The rate-1200 partial is 48,00, the 8,00 and 40,00 net item totals, before the coupon's
        ' addition and discount.
        Assert.Equal("    : 00000000004800", Linhas(2))
        ' From index 18 come the cancellation 4,00, the discount 20,00 and the addition 5,00, in
        ' that order, with the last line keeping its padding.
        Assert.Equal({"    : 00000000000400", "    : 00000000002000", "    : 00000000000500" & Space(889 - 19 * 15 + 1)}, Linhas.Skip(18))
    End Sub

    <Fact>
    Public Sub V5_Contadores_CountEachKindOfDocument()
        ECF_ProgramaAliquota("1200", 0)
        Vende(1)
        Paga("4,00")
        ECF_AbreComprovanteNaoFiscalVinculado("Dinheiro", "4,00", "000001")
        ECF_FechaComprovanteNaoFiscalVinculado()
        Vende(1)
        Click("Cancelamento", "CancelarCupom")
        Click("Relatório Gerencial", "RelatorioGerencial")
        Click("Caixa", "SaidaDeCaixa_Sangria")
        Click("Caixa", "CupomNaoFiscalSaidaDeCaixa")
        ECF_AbreRecebimentoNaoFiscal("02", "", "", "", "50,00", "Connect/C")
        ECF_CancelaCupom()
        ' The reduction returns 1, and it closes the day on which every counter below was taken.
        Assert.Equal(1, ECF_ReducaoZ(Hoje("dd/MM/yyyy"), Hoje("HH:mm:ss")))
        Janela.List1.Items.Clear()
        For Each Item In {"NumIntervencoes", "NumCupomFiscal", "NumCuponsCancelados", "OperacoesNaoFiscais", "NumComprovantesCredito",
                          "OperacoesNFCanceladas", "ContadorMFD", "ContadorRG", "ContadorRZ"}
            Click("Contadores", Item)
        Next
        ' Splitting on line feeds gives one piece more than the number of line feeds, e.g.
        ' "A\nB\n" yields 3 pieces, so the result is the tape's line count.
        Dim LinhasFita = Fita.Split(ChrW(10)).Length - 1
        ' Two coupons were opened; the second is the one cancelled from the menu. The linked
        ' receipt counts as TEF, and the non-fiscal receipt cancelled at the end counts as a
        ' non-fiscal cancellation.
        Assert.Equal({"Nº Intervenções: 0001", "Nº Cupons: 000002", "Nº Cupons Cancelados: 0001", "Nº Comprovantes Não-Fiscais: 000002",
                      "Nº TEF: 0001", "Cancelamentos Não-Fiscal: 0001", "Contador de Fita detalhe: " & LinhasFita.ToString("000000"),
                      "Contador de Gerencial: 000001", "Contador de Redução Z: 0001"}, Linhas)
        Janela.List1.Items.Clear()
        Click("Contadores", "ContTotalizadoresNaoFiscais")
        Assert.Equal({"", "Contador dos Totalizadores Não-Fiscais:", "    01: 0000", "    02: 0000", "    03: 0001"}, Linhas.Take(5))
        Assert.Equal("    30: 0000", Linhas.Last())
        Janela.List1.Items.Clear()
        Click("Contadores", "RGerencial")
        ' The single management report is counted in slot 01, and each slot line keeps 17 trailing
        ' spaces.
        Assert.Equal({"", "Contador dos Relatório:", "    01: 0001" & Space(17), "    02: 0000" & Space(17)}, Linhas.Take(4))
        Assert.Equal({"    30: 0000" & Space(17), ""}, Linhas.Skip(31))
    End Sub

    <Fact>
    Public Sub V6_Cupom_ListsTheLastCouponAndThePaymentForms()
        ECF_ProgramaAliquota("1200", 0)
        Vende(3)
        Paga("50,00")
        Click("Caixa", "CupomNaoFiscalSaidaDeCaixa")
        Janela.List1.Items.Clear()
        For Each Item In {"UltimoItemVendido", "SubTotalCF", "SubTotalCNF", "ValorPagoUltimoCupom", "NumeroCupom"}
            Click("Cupom", Item)
        Next
        ' The sale is 3 × 4,00 = 12,00, paid with 50,00. The cash-out document follows with its
        ' own 100,00 subtotal and raises the coupon number to 000002.
        Assert.Equal({"Último Item Vendido: 0003", "Subtotal: 00000000001200", "Subtotal Comprovante: 00000000010000",
                      "Valor Pago: 00000000005000", "Nº do Cupom: 000002"}, Linhas)
        Janela.List1.Items.Clear()
        Click("Cupom", "VerificaFormasPagamento")
        Assert.Equal(20, Linhas.Count)
        Assert.Equal({"Formas de Pagamento:", "    01: Dinheiro        00000000011200000000000050000", "    02: " & Space(16) & "00000000000000000000000000000"}, Linhas.Take(3))
    End Sub

    <Fact>
    Public Sub V7_EstadoDaImpressora_ShowsTheStateAndTheLastCommandsStatus()
        Click("Estado da Impressora", "ImpressoraLigada")
        ECF_AbreCupom("")
        Click("Estado da Impressora", "FlagsFiscais")
        ' While a coupon is open, a second AbreCupom returns -1.
        Assert.Equal(-1, ECF_AbreCupom(""))
        Click("Estado da Impressora", "RetornoImpressora")
        Click("Estado da Impressora", "EstadoImpressora")
        Click("Estado da Impressora", "StatusEstendido")
        Assert.Equal({"Impressora Ligada: Impressora Ligada", "Flag Fiscal: 1", "RetornoImpressora: 6, 2, 0, 0",
                      "Estado Impressora: 6, 2, 0, 0", "StatusEstendido: 32"}, Linhas)
    End Sub

    <Fact>
    Public Sub V8_MemoriaDeFitaDetalhe_FollowsTheTapeAndTheReductions()
        ECF_ProgramaAliquota("1200", 0)
        ' Right after the reduction, DataMovimento has no movement and shows 000000; the sale that
        ' follows sets today's date.
        ECF_ReducaoZ(Hoje("dd/MM/yyyy"), Hoje("HH:mm:ss"))
        Click("Memória de Fita Detalhe", "DataMovimento")
        Vende(1)
        Dim Livre = 1048576 - New FileInfo(Path.Combine(Pasta, "FITA.TXT")).Length
        Assert.Equal({"Função utilizada somente nas Impressoras Térmicas", " 'Percentual Livre' " & vbCrLf & "Status: 1"}, Click("Memória de Fita Detalhe", "PercentualLivreMFD"))
        For Each Item In {"TotalLivreMFD", "ReducoesRestantes", "TamanhoTotalMFD", "DataMovimento"}
            Click("Memória de Fita Detalhe", Item)
        Next
        ' Worked example: with 524288 bytes free, 524288 × 10000 \ 1048576 = 5000, giving 50,00,
        ' shown as "050,00" in pt-BR.
        Assert.Equal({"Data de Movimento: 000000", "Percentual Livre da MFD: " & ((Livre * 10000 \ 1048576) / 100).ToString("000.00", New Globalization.CultureInfo("pt-BR")),
                      "Total Livre da MFD: " & Livre.ToString("0000000000") & " bytes", "Reduções Z Restantes: 0499",
                      "Tamanho Total da MFD: 0001048576 bytes", "Data de Movimento: " & Hoje("ddMMyy")}, Linhas)
    End Sub

    <Fact>
    Public Sub V9_DatasEReducoes_ReadTheLastReductionAndTheDay()
        ECF_ProgramaAliquota("1200", 0)
        Vende(10)
        Paga("40,00")
        ' A fixed time makes the reduction's hour checkable as 102030. The 10 × 4,00 sale puts GT
        ' at 40,00, and the 4,00 sale afterward brings GT Final to 44,00.
        Assert.Equal(1, ECF_ReducaoZ(Hoje("dd/MM/yyyy"), "10:20:30"))
        Vende(1)
        Paga("4,00")
        For Each Item In {"DataHoraUltimoDocumento", "DataHoraReducao", "DataMovimentoUltimaReducao", "COOInicialFinal", "GTInicialFinal", "GTUltimaReducao"}
            Click("Datas e Reduções", Item)
        Next
        ' The last document's time is filtered out because it depends on the clock.
        Assert.Equal({"Data do Último Documento: " & Hoje("ddMMyy"), "Data Última Redução:" & Hoje("ddMMyy"), "Hora Última Redução:102030",
                      "Data de Movimento da Última Redução: " & Hoje("ddMMyy"), "COO Inicial: 000003", "COO Final: 000003",
                      "GT Inicial: 000000000000004000", "GT Final: 000000000000004400", "GT após a Redução: 000000000000004000"},
                     Linhas.Where(Function(L) Not L.StartsWith("Hora do Último")))
        Janela.List1.Items.Clear()
        ' DadosUltimaReducao lists its data without opening any message box.
        Assert.Empty(Click("Datas e Reduções", "DadosUltimaReducao"))
        Assert.Equal({"", " Dados da Última Redução:", "    : 0001", "    : 000001", "    : 000002", "    : " & Hoje("ddMMyy")}, Linhas.Take(6))
        ' The last line begins with the programmed rate 1200 followed by that rate's 40,00 total.
        Assert.Equal({"    : 00000000004000", "    : 00000000000000", "    : 00000000000000", "    : 00000000000000",
                      "    : 120000000000004000" & Space(1278 - 156), ""}, Linhas.Skip(10))
        Assert.Equal({" 'Geração do Mapa Resumo' " & vbCrLf & "Status: 1"}, Click("Datas e Reduções", "MapaResumo"))
        Assert.Contains("MAPA RESUMO" & vbLf & "CRZ:0001", Fita)
    End Sub

    <Fact>
    Public Sub V10_Sintegra_WritesTheType60Files()
        ECF_ProgramaAliquota("1200", 0)
        Vende(10)
        Paga("40,00")
        ECF_ReducaoZ(Hoje("dd/MM/yyyy"), Hoje("HH:mm:ss"))
        Click("Sintegra", "RegistrosTipo60")
        Click("Sintegra", "RelatorioTipo60Mestre")
        Click("Sintegra", "RelatorioTipo60AnaliticoMFD")
        Assert.Equal({" 'ECF_RegistrosTipo60AnaliticoMFD' - Status: 1"}, Linhas)
        ' The analytic record is compared in full: type, reduction date, the serial seen in V2,
        ' then rate 1200 and its 40,00 total.
        Dim Analitico = "60A" & Hoje("yyyyMMdd") & "SW0612000000042     1200000000004000" & vbLf
        Assert.Equal(Analitico, File.ReadAllText(Path.Combine(Pasta, "TIPO60A_MFD.TXT")))
        Assert.StartsWith("60M" & Hoje("yyyyMMdd"), File.ReadAllText(Path.Combine(Pasta, "TIPO60M.TXT")))
        Assert.EndsWith(Analitico, File.ReadAllText(Path.Combine(Pasta, "TIPO60.TXT")))
    End Sub

    <Fact>
    Public Sub V11_CancelarCupom_CancelsTheOpenCouponOnce()
        ECF_ProgramaAliquota("1200", 0)
        Vende(2)
        Click("Cancelamento", "CancelarCupom")
        ' The first cancel, made while the 2-item coupon is open, returns 1.
        Assert.Equal({" 'Cancelar Cupom' - Status: 1"}, Linhas)
        Click("Cancelamento", "CancelarCupom")
        ' With no coupon left open, a second cancel returns -1. The tape records the cancelled
        ' 8,00 (2 × 4,00).
        Assert.Equal({" 'Cancelar Cupom' - Status: -1"}, Linhas)
        Assert.Contains("CUPOM FISCAL CANCELADO           8,00", Fita)
    End Sub

    <Fact>
    Public Sub V12_RelatorioGerencial_PrintsTheOperatorsReport()
        Click("Relatório Gerencial", "RelatorioGerencial")
        Assert.Equal({" 'ECF_AbreRelatorioGerencialMFD' - Status: 1", " 'ECF_UsaRelatorioGerencialMFD' - Status: 1", " 'ECF_FechaRelatorioGerencial' - Status: 1"}, Linhas)
        Assert.Contains("RELATORIO GERENCIAL" & vbLf & "01 " & vbLf, Fita)
        Assert.Contains("MOVIMENTO TOTAL :         2356,89", Fita)
    End Sub

    <Fact>
    Public Sub V13_Caixa_CashOutInAndNonFiscalReceipts()
        ECF_ProgramaFormaPagamentoMFD("CHEQUE", "1")
        Click("Caixa", "SaidaDeCaixa_Sangria")
        Assert.Equal({" 'ECF_Sangria' - Status: 1"}, Linhas)
        Click("Caixa", "EntradaSuprimentos")
        Assert.Equal({" 'ECF_Suprimento' - Status: 1"}, Linhas)
        Click("Caixa", "RecebimentosNaoFiscais")
        ' Non-fiscal receipts return -2 until the CARTAO payment form has been programmed.
        Assert.Equal({" 'ECF_RecebimentoNaoFiscal' - Status: -2"}, Linhas)
        ECF_ProgramaFormaPagamentoMFD("CARTAO", "1")
        Click("Caixa", "RecebimentosNaoFiscais")
        Assert.Equal({" 'ECF_RecebimentoNaoFiscal' - Status: 1"}, Linhas)
        Click("Caixa", "CupomNaoFiscalSaidaDeCaixa")
        ' Linhas accumulates lines across these clicks, so the counts of status-1 lines are
        ' cumulative.
        Assert.Equal(3, Linhas.Where(Function(L) L.EndsWith("Status: 1")).Count())
        Click("Caixa", "CupomNaoFiscal")
        Assert.Equal(5, Linhas.Where(Function(L) L.EndsWith("Status: 1")).Count())
        Assert.Contains("SANGRIA" & vbLf & "Dinheiro                 100,00", Fita)
        Assert.Contains("SUPRIMENTO" & vbLf & "Dinheiro                 100,00", Fita)
        Assert.Contains("CHEQUE                   100,00" & vbLf & "TOTAL R$ 100,00", Fita)
    End Sub

End Class
