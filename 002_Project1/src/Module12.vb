''' <summary>
''' Reads sales totals and counters from the fiscal printer through CONVECF.DLL and shows them on
''' Form1. Each public function follows the same path: it pre-fills a fixed-width string with spaces
''' as a reply buffer, passes it to one native routine, and shows the returned status in a message
''' box. It then appends the buffer text to List1. The functions share no state, so they can be
''' called in any order. VerificaFormasPagamento also splits its comma-separated reply into numbered
''' lines.
''' </summary>
Module Module12

    ''' <summary>
    ''' Each routine gets a preallocated string that the native side writes its reply into, and its
    ''' Integer result is the status code shown to the user.
    ''' </summary>
    Private Declare Function ECF_UltimoItemVendido Lib "CONVECF.DLL" (ByVal UltimoItem As String) As Integer
    Private Declare Function ECF_SubTotal Lib "CONVECF.DLL" (ByVal SubTotal As String) As Integer
    Private Declare Function ECF_SubTotalComprovanteNaoFiscalMFD Lib "CONVECF.DLL" (ByVal SubTotalCNF As String) As Integer
    Private Declare Function ECF_ValorPagoUltimoCupom Lib "CONVECF.DLL" (ByVal Valor As String) As Integer
    Private Declare Function ECF_NumeroCupom Lib "CONVECF.DLL" (ByVal NumCupom As String) As Integer
    Private Declare Function ECF_VerificaFormasPagamentoMFD Lib "CONVECF.DLL" (ByVal FormasPag As String) As Integer

    ' Calculo e Totais 

    Public Function UltimoItemVendido()

        Dim UltimoItem As String
        Dim Ret As Object

        ' The buffer is sized before the call, and its length caps how many characters the reply
        ' can hold.
        UltimoItem = Space(4)
        Ret = ECF_UltimoItemVendido(UltimoItem)
        ' The status only goes into the message box, so the buffer is listed whatever the call
        ' returned.
        MsgBox(" 'Último Item Vendido' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Último Item Vendido: " & UltimoItem)

    End Function
    Public Function SubTotalCF()

        Dim SubTotal As String
        Dim Ret As Object

        SubTotal = Space(14)
        Ret = ECF_SubTotal(SubTotal)
        MsgBox(" 'Subtotal do Cupom Fiscal' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Subtotal: " & SubTotal)

    End Function
    Public Function SubTotalCNF()

        Dim SubTotCNF As String
        Dim Ret As Object

        SubTotCNF = Space(14)
        Ret = ECF_SubTotalComprovanteNaoFiscalMFD(SubTotCNF)
        MsgBox(" 'Subtotal do Comprovante' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Subtotal Comprovante: " & SubTotCNF)

    End Function
    Public Function ValorPagoUltimoCupom()

        Dim Valor As String
        Dim Ret As Object

        Valor = Space(14)
        Ret = ECF_ValorPagoUltimoCupom(Valor)
        MsgBox(" 'Valor Pago no Último Cupom' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Valor Pago: " & Valor)

    End Function
    Public Function NumeroCupom()

        Dim NumCupom As String
        Dim Ret As Object

        NumCupom = Space(6)
        Ret = ECF_NumeroCupom(NumCupom)
        MsgBox(" 'Nº do Cupom' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Nº do Cupom: " & NumCupom)

    End Function
    Public Function VerificaFormasPagamento()

        Dim FormasPag As String

        ' The whole list of payment methods comes back in this one 919-character buffer.
        FormasPag = Space(919)

        Dim Ret As Object
        Dim ChrPtr As Integer
        Dim Posic As Integer
        Dim Forma As String

        Ret = ECF_VerificaFormasPagamentoMFD(FormasPag)
        MsgBox(" 'Verifica Forma de Pagamento' " + vbCrLf + "Status: " & Ret)

        ' ChrPtr starts above zero so the loop body runs at least once.
        ChrPtr = 1
        Posic = 1
        Form1.List1.Items.Add("Formas de Pagamento:")

        Do While ChrPtr > 0

            ' The search always starts at position 1 because each pass removes the entry it has
            ' already consumed.
            ChrPtr = InStr(1, FormasPag, ",")

            If ChrPtr > 0 Then

                Forma = Left(FormasPag, ChrPtr - 1)

                ' Drops the entry and its comma; for "A,B,C" the remainder becomes "B,C".
                FormasPag = Right(FormasPag, Len(FormasPag) - ChrPtr)

                ' Pads the counter to two digits: Posic 3 gives "03", and for 12 the string "012"
                ' is cut to "12".
                Form1.List1.Items.Add("    " & Right("0" & Posic, 2) & ": " & Forma)

                Posic = Posic + 1

            End If

        Loop

    End Function

End Module
