''' <summary>
''' Queries a fiscal printer through CONVECF.DLL for sale and register totals, with each public
''' function calling one DLL routine. Each function fills a space-padded string of fixed width and
''' passes it to the routine. It then shows the returned status in a modal message box and appends
''' the buffer's text to Form1.List1, the list every function here writes to. The list queries split
''' the comma-separated text into one line per entry, and the text after the last comma is added
''' after the loop ends.
''' </summary>
Module Module10

	Private Declare Function ECF_Acrescimos Lib "CONVECF.DLL" (ByVal ValorAcresc As String) As Integer
	Public Function Acrescimos()
	Dim Status
	Dim Acresc As String
	' The 14 spaces set the buffer's length; after the call the same variable is shown as the
	' value, trailing padding included.
	Acresc = Space(14)
	Status = ECF_Acrescimos(Acresc)

	MsgBox(" 'Acréscimos' " & vbCrLf & "Status: " & Status)
	Form1.List1.Items.Add("Acréscimo: " & Acresc)
	End Function

	Private Declare Function ECF_Descontos Lib "CONVECF.DLL" (ByVal ValorDesc As String) As Integer
	Public Function Descontos()
		Dim Status
		Dim Desc As String
		Desc = Space(14)
		Status = ECF_Descontos(Desc)

		MsgBox(" 'Descontos' " & vbCrLf & "Status: " & Status)
		Form1.List1.Items.Add("Desconto: " & Desc)
	End Function

	Private Declare Function ECF_ValorFormaPagamentoMFD Lib "CONVECF.DLL" (ByVal FormaPag As String, ByVal Valor As String) As Integer
	Public Function ValorFormaPagamento()
		Dim Status
		Dim FormaPag As String
		FormaPag = "Dinheiro"
		Dim VlrFormaPag As String
		VlrFormaPag = Space(14)

        'para CH use "Cheque"
        'para cartão use , o relatório das forma de pagamento lhe apresenta os cartões que estão programados.

		Status = ECF_ValorFormaPagamentoMFD(FormaPag, VlrFormaPag)
		' MsgBox blocks, so the list line is added only after the user closes the box.
		MsgBox(" 'Forma e Valor de Pagamento' " & vbCrLf & "Status: " & Status)
		Form1.List1.Items.Add("Valor de Pagamento (" & FormaPag & ") : " & VlrFormaPag)
	End Function

	Private Declare Function ECF_ValorTotalizadorNaoFiscalMFD Lib "CONVECF.DLL" (ByVal Totaliza As String, ByVal Valor As String) As Integer
	Public Function ValorTotalizadorNaoFiscal()
		Dim Status
		Dim Totalizador As String
		Totalizador = "Suprimento"
		Dim VlrTotal As String
		VlrTotal = Space(14)

		Status = ECF_ValorTotalizadorNaoFiscalMFD(Totalizador, VlrTotal)
		MsgBox(" 'Totalizador e Valor' " & vbCrLf & "Status: " & Status)
        Form1.List1.Items.Add("Valor do Totalizador (" & Totalizador & ") : " & VlrTotal)
	End Function
	
	Private Declare Function ECF_VerificaRecebimentoNaoFiscalMFD Lib "CONVECF.DLL" (ByVal Recebimentos As String) As Integer
	Public Function VerificaRecebimentoNaoFiscal()
		Dim Status
		Dim RecNaoFiscal As String
		' 1019 spaces give room for the whole comma-separated list; whatever the routine leaves in
		' the buffer is parsed below.
		RecNaoFiscal = Space(1019)
		Status = ECF_VerificaRecebimentoNaoFiscalMFD(RecNaoFiscal)
		MsgBox(" 'Verificar Recebimentos' " & vbCrLf & "Status: " & Status)

		Dim Aux As Integer
		Dim TempPos As Integer
		Dim Rec As String

		Form1.List1.Items.Add("")
        Form1.List1.Items.Add("Recebimentos: ")		
		Aux = 1
		TempPos = 1

	' Each pass cuts off the text before the first comma and keeps the rest; e.g. "A,B,C" lists
	' 01: A and 02: B, then the third pass finds no comma and ends the loop.
	Do While TempPos > 0
		TempPos = InStr(1, RecNaoFiscal, ",")	
		If TempPos > 0 Then
			Rec = Left(RecNaoFiscal, TempPos - 1)
			RecNaoFiscal = Right(RecNaoFiscal, Len(RecNaoFiscal) - TempPos)
			' Right("0" & Aux, 2) pads to two digits: 3 gives 03, 12 gives 12, and 100 would give
			' 00.
			Form1.List1.Items.Add("    " & Right("0" & Aux, 2) & ": " & Rec)
			Aux = Aux + 1
		End If
	Loop
		' The remainder after the last comma, or the whole buffer if it had no comma at all,
		' becomes the final entry.
		Form1.List1.Items.Add("    " & Right("0" & Aux, 2) & ": " & RecNaoFiscal)	
		Form1.List1.Items.Add("")

	End Function

	Private Declare Function ECF_Cancelamentos Lib "CONVECF.DLL" (ByVal Cancel As String) As Integer
	Public Function Cancelamentos()	
        Dim Status
		Dim Cancel As String
		Cancel = Space(14)
		Status = ECF_Cancelamentos(Cancel)	
		MsgBox(" 'Cancelamentos' " & vbCrLf & "Status: " & Status)
		Form1.List1.Items.Add("Cancelamentos: " & Cancel)
	End Function
	Private Declare Function ECF_GrandeTotal Lib "CONVECF.DLL" (ByVal GT As String) As Integer
	Public Function GrandeTotal()
        Dim Status
		Dim GT As String
		' The grand total gets an 18-character buffer, wider than the 14 used for the other single
		' values.
		GT = Space(18)
		Status = ECF_GrandeTotal(GT)
		MsgBox(" 'Grande Total' " & vbCrLf & "Status: " & Status)
		Form1.List1.Items.Add("GT: " & GT)
	End Function

	Private Declare Function ECF_VerificaTotalizadoresParciaisMFD Lib "CONVECF.DLL" (ByVal Totalizadores As String) As Integer
	Public Function VerificaTotalizadoresParciais()	
		Dim Status
		Dim TotPar As String
		TotPar = Space(889)
        '40 Totalizadores Parciais (32 de 2 bytes de tributação + 8 de 3 bytes de não tributação de cada cupom).

		Status = ECF_VerificaTotalizadoresParciaisMFD(TotPar)
		MsgBox(" 'Verificar Totalizadores Parciais' " & vbCrLf & "Status: " & Status)

		Dim Aux As Integer
		Dim TempPos As Integer
		Dim TotPar2 As String

		Form1.List1.Items.Add("")
		Form1.List1.Items.Add("Totalizadores Parciais:")
		Aux = 1
		TempPos = 1

	Do While TempPos > 0
		
		' Same splitting as VerificaRecebimentoNaoFiscal, but each entry is shown without a
		' number.
		TempPos = InStr(1, TotPar, ",")	
		If TempPos > 0 Then
			TotPar2 = Left(TotPar, TempPos - 1)
			TotPar = Right(TotPar, Len(TotPar) - TempPos)
            Form1.List1.Items.Add("    : " & TotPar2)
			Aux = Aux + 1
		End If
	Loop
        Form1.List1.Items.Add("    : " & TotPar)

	End Function

End Module
