''' <summary>
''' Fetches two comma-separated lists from CONVECF.DLL, the one returned by ECF_RetornoAliquotas and
''' the non-fiscal totalizers, and shows them in Form1.List1. Both functions fill a space-padded
''' buffer and show the call status in a message box. They then split the buffer at commas into
''' numbered list lines.
''' </summary>
Module Module8

	Private Declare Function ECF_RetornoAliquotas Lib "CONVECF.DLL" (ByVal Aliq As String) As Integer
	Public Function Aliquotas()
	Dim Aliq As String
	Dim Status
	Aliq = Space(79)
	Status = ECF_RetornoAliquotas(Aliq)
	MsgBox(" 'Aliquotas' " & vbCrLf & "Status: " & Status)

		Dim i As Integer
		Dim TempPos As Integer
		Dim Aliq2 As String
		
		Form1.List1.Items.Add("Alíquotas: ")
		i = 1
		TempPos = 1
			
	Do While TempPos > 0
		
		' Numbering works as in Module10: each pass splits one entry off at the first comma, and
		' the part after the last comma is listed after the loop.
		TempPos = InStr(1, Aliq, ",")
		If TempPos > 0 Then
			Aliq2 = Left(Aliq, TempPos - 1)
			Aliq = Right(Aliq, Len(Aliq) - TempPos)
			Form1.List1.Items.Add("    " & Right("0" & i, 2) & ": " & Aliq2)
			i = i + 1
		End If
	Loop	

		Form1.List1.Items.Add("    " & Right("0" & i, 2) & ": " & Aliq)
		Form1.List1.Items.Add("")


	End Function


	Private Declare Function ECF_VerificaTotalizadoresNaoFiscaisMFD Lib "CONVECF.DLL" (ByVal Totalizador As String) As Integer
	Public Function TotalizadoresNaoFiscais()
		Dim Status
		Dim TotNF As String
		TotNF = Space(599)
		Status = ECF_VerificaTotalizadoresNaoFiscaisMFD(TotNF)	
		MsgBox(" 'Totalizadores Não-Fiscais' " & vbCrLf & "Status: " & Status)

		Dim Aux As Integer
		Dim TempPos As Integer
		Dim TotNF2 As String

		Form1.List1.Items.Add("Totalizadores:")
		Aux = 1
        TempPos = 1
		
	Do While TempPos > 0
		
		TempPos = InStr(1, TotNF, ",")
		If TempPos > 0 Then
			TotNF2 = Left(TotNF, TempPos - 1)
			TotNF = Right(TotNF, Len(TotNF) - TempPos)
			Form1.List1.Items.Add("    " & Right("0" & Aux, 2) & ": " & TotNF2)
			Aux = Aux + 1
		End If
	Loop	
		' Unlike Aliquotas, no blank line follows the last entry.
		Form1.List1.Items.Add("    " & Right("0" & Aux, 2) & ": " & TotNF)
	
	End Function

End Module
