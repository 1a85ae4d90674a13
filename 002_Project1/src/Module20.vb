''' <summary>
''' Sends fixed sample amounts, payment names and receipt details to the native CONVECF.DLL library.
''' Each function first clears Form1.List1, so only the statuses from its own calls remain listed.
''' CupomNaoFiscal calls the receipt entry points in this sequence: open, register an amount, total,
''' record a payment, close. CupomNaoFiscalSaidaDeCaixa opens, registers and closes without the
''' total or payment steps. Each next call is made whatever status the previous one returned.
''' </summary>
Module Module20
    ''' <summary>
    ''' Every declaration returns an Integer status, and all arguments go in as strings, including
    ''' amounts, indices and instalment counts.
    ''' </summary>
    Private Declare Function ECF_Sangria Lib "CONVECF.DLL" (ByVal Valor As String) As Integer
    Private Declare Function ECF_Suprimento Lib "CONVECF.DLL" (ByVal Valor As String, ByVal FormaPag As String) As Integer
    Private Declare Function ECF_AbreRecebimentoNaoFiscalMFD Lib "CONVECF.DLL" (ByVal CNPJ As String, ByVal Nome As String, ByVal Endereco As String) As Integer
    Private Declare Function ECF_EfetuaRecebimentoNaoFiscalMFD Lib "CONVECF.DLL" (ByVal IndiceTotal As String, ByVal ValorReceb As String) As Integer
    Private Declare Function ECF_TotalizaRecebimentoMFD Lib "CONVECF.DLL" () As Integer
    Private Declare Function ECF_EfetuaFormaPagamentoMFD Lib "CONVECF.DLL" (ByVal FormaPag As String, ByVal ValorFPag As String, ByVal Parcelas As String, ByVal NomeFPag As String) As Integer
    Private Declare Function ECF_FechaRecebimentoNaoFiscalMFD Lib "CONVECF.DLL" (ByVal Mensagem As String) As Integer
    Private Declare Function ECF_RecebimentoNaoFiscal Lib "CONVECF.DLL" (ByVal IndiceTotal As String, ByVal ValorReceb As String, ByVal FormaPag As String) As Integer

    Function SaidaDeCaixa_Sangria()
        Form1.List1.Items.Clear()
        Dim Sangria As String
        Dim Stts
        ' Amounts in this module go as 14-digit zero-padded strings, except the payment value in
        ' CupomNaoFiscal.
        Sangria = "00000000010000"
        Stts = ECF_Sangria(Sangria)
        Form1.List1.Items.Add(" 'ECF_Sangria' - Status: " & Stts)
    End Function

    Function EntradaSuprimentos()
        Form1.List1.Items.Clear()
        Dim Suprimento, Forma As String
        Dim Stts
        Suprimento = "00000000010000"
        Forma = "DINHEIRO"
        Stts = ECF_Suprimento(Suprimento, Forma)
        Form1.List1.Items.Add(" 'ECF_Suprimento' - Status: " & Stts)
    End Function

    Function RecebimentosNaoFiscais()
        Form1.List1.Items.Clear()
        Dim Indice, Vlrecebido, FPag As String
        Dim Stts
        Indice = "01"
        Vlrecebido = "00000000010000"
        FPag = "CARTÃO"

        ' This single call carries the index, amount and payment name together, where the receipt
        ' functions below spread them over several calls.
        Stts = ECF_RecebimentoNaoFiscal(Indice, Vlrecebido, FPag)
        Form1.List1.Items.Add(" 'ECF_RecebimentoNaoFiscal' - Status: " & Stts)
    End Function

    Function CupomNaoFiscalSaidaDeCaixa()
        Form1.List1.Items.Clear()
        Dim Vlrecebido, FPag, Nome, Cnpj, End_, Mensagem As String
        Dim Stts
        Cnpj = "11.111.111/1111-11" 'Endereco tambem
        Nome = "Comercial Modelo S/A"
        End_ = "Avenida Central,100"
        Stts = ECF_AbreRecebimentoNaoFiscalMFD(Cnpj, Nome, End_)
        Form1.List1.Items.Add(" 'ECF_AbreRecebimentoNaoFiscalMFD' - Status: " & Stts)
        FPag = "03"
        Vlrecebido = "00000000010000"
        ' "03" goes in the index argument of the register call, whereas CupomNaoFiscal passes "01"
        ' there.
        Stts = ECF_EfetuaRecebimentoNaoFiscalMFD(FPag, Vlrecebido)
        Form1.List1.Items.Add(" 'ECF_EfetuaRecebimentoNaoFiscalMFD' - Status: " & Stts)
        Mensagem = " Volte sempre!!!!"
        ' This closes straight after registering the amount, with no call to
        ' ECF_TotalizaRecebimentoMFD or ECF_EfetuaFormaPagamentoMFD first.
        Stts = ECF_FechaRecebimentoNaoFiscalMFD(Mensagem)
        Form1.List1.Items.Add(" 'ECF_FechaRecebimentoNaoFiscalMFD' - Status: " & Stts)
    End Function

    Function CupomNaoFiscal()
        Form1.List1.Items.Clear()
        Dim Indice, Vlrecebido, Nome As String
        Dim Cnpj, End_, Mensagem As String
        Dim Stts
        Cnpj = "11.111.111/1111-11" 'Endereco tambem
        Nome = "Comercial Modelo S/A"
        End_ = "Avenida Central,100"
        Stts = ECF_AbreRecebimentoNaoFiscalMFD(Cnpj, Nome, End_)
        Form1.List1.Items.Add(" 'ECF_AbreRecebimentoNaoFiscalMFD' - Status: " & Stts)
        Indice = "01"
        Vlrecebido = "00000000010000"
        Stts = ECF_EfetuaRecebimentoNaoFiscalMFD(Indice, Vlrecebido)
        Form1.List1.Items.Add(" 'ECF_EfetuaRecebimentoNaoFiscalMFD' - Status: " & Stts)
        ' Totalling sits between registering the amount and recording the payment, and it takes no
        ' arguments.
        Stts = ECF_TotalizaRecebimentoMFD()
        Form1.List1.Items.Add(" 'ECF_TotalizaRecebimentoMFD' - Status: " & Stts)
        Dim ValorPagar, FormaPag, Parcela, Nome_FPag As String
        FormaPag = "CHEQUE"
        ' This amount uses a comma decimal form instead of the 14-digit form used elsewhere, and
        ' the instalment count also goes as text.
        ValorPagar = "100,00"
        Parcela = "3"
        Nome_FPag = "Compra parcelada em 3 meses"
        Stts = ECF_EfetuaFormaPagamentoMFD(FormaPag, ValorPagar, Parcela, Nome_FPag)
        Form1.List1.Items.Add(" 'ECF_EfetuaFormaPagamentoMFD' - Status: " & Stts)
        Mensagem = " Volte sempre!!!!"
        ' The close runs last, and the message, with its leading space, is passed as written.
        Stts = ECF_FechaRecebimentoNaoFiscalMFD(Mensagem)
        Form1.List1.Items.Add(" 'ECF_FechaRecebimentoNaoFiscalMFD' - Status: " & Stts)
    End Function
End Module
