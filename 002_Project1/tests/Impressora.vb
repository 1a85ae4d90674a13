''' <summary>
''' The printer calls that Connect-C makes, for the commands that Project1 has no item of its own
''' for: programmed rates and payment forms, sales, linked receipts and the reduction.
''' </summary>
Module Impressora

    ''' <summary>
    ''' Declare binds each function to the library export by name, and its Strings pass ByVal as
    ''' ANSI text. Amounts travel as text with a decimal comma, e.g. "2,00". Each call returns an
    ''' Integer status, and these tests treat 1 as success.
    ''' </summary>
    Declare Function ECF_ProgramaAliquota Lib "CONVECF.DLL" (ByVal Aliquota As String, ByVal Vinculo As Integer) As Integer
    Declare Function ECF_ProgramaFormaPagamentoMFD Lib "CONVECF.DLL" (ByVal Forma As String, ByVal Vinculado As String) As Integer
    Declare Function ECF_NomeiaTotalizadorNaoSujeitoIcms Lib "CONVECF.DLL" (ByVal Indice As Integer, ByVal Nome As String) As Integer
    Declare Function ECF_AbreCupom Lib "CONVECF.DLL" (ByVal CPF As String) As Integer
    Declare Function ECF_VendeItem Lib "CONVECF.DLL" (ByVal Codigo As String, ByVal Descricao As String, ByVal Aliquota As String, ByVal TipoQuantidade As String, ByVal Quantidade As String, ByVal Casas As Integer, ByVal Valor As String, ByVal TipoDesconto As String, ByVal Desconto As String) As Integer
    Declare Function ECF_CancelaItemAnterior Lib "CONVECF.DLL" () As Integer
    Declare Function ECF_IniciaFechamentoCupom Lib "CONVECF.DLL" (ByVal AcrescimoDesconto As String, ByVal Tipo As String, ByVal Valor As String) As Integer
    Declare Function ECF_EfetuaFormaPagamento Lib "CONVECF.DLL" (ByVal Forma As String, ByVal Valor As String) As Integer
    Declare Function ECF_TerminaFechamentoCupom Lib "CONVECF.DLL" (ByVal Mensagem As String) As Integer
    Declare Function ECF_AbreComprovanteNaoFiscalVinculado Lib "CONVECF.DLL" (ByVal Forma As String, ByVal Valor As String, ByVal Cupom As String) As Integer
    Declare Function ECF_FechaComprovanteNaoFiscalVinculado Lib "CONVECF.DLL" () As Integer
    Declare Function ECF_AbreRecebimentoNaoFiscal Lib "CONVECF.DLL" (ByVal Indice As String, ByVal AcrescimoDesconto As String, ByVal Tipo As String, ByVal ValorAcrescimoDesconto As String, ByVal Valor As String, ByVal Texto As String) As Integer
    Declare Function ECF_CancelaCupom Lib "CONVECF.DLL" () As Integer
    Declare Function ECF_ReducaoZ Lib "CONVECF.DLL" (ByVal Data As String, ByVal Hora As String) As Integer

    ''' <summary>Opens a coupon and sells Itens times 2 x 2,00 of milk at the 12% rate.</summary>
    Sub Vende(Itens As Integer)
        ' Each step is asserted, so a failing printer call stops the test at its own line.
        Assert.Equal(1, ECF_AbreCupom(""))
        For I = 1 To Itens
            ' One call sells quantity 2 at 2,00, i.e. 4,00 per item, so Vende(3) totals 12,00.
            Assert.Equal(1, ECF_VendeItem("001", "Leite", "1200", "I", "2", 2, "2,00", "%", "0000"))
        Next
    End Sub

    ''' <summary>
    ''' Paga pays in Dinheiro and ends the coupon. Callers that add an addition or discount call
    ''' ECF_IniciaFechamentoCupom first, as V4 does.
    ''' </summary>
    Sub Paga(Valor As String)
        Assert.Equal(1, ECF_EfetuaFormaPagamento("Dinheiro", Valor))
        Assert.Equal(1, ECF_TerminaFechamentoCupom("Volte sempre"))
    End Sub

End Module
