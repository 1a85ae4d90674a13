' Prints a fixed managerial report through CONVECF.DLL by opening it with index "01", sending one
' text block, then closing it, and logs each call's integer status to Form1.List1. Each call runs
' whatever the previous status was, so a failed open still leads to the send and close.
Option Strict Off
Option Explicit On
Module Module18
    
    Private Declare Function ECF_AbreRelatorioGerencialMFD Lib "CONVECF.DLL" (ByVal Indice As String) As Integer
	
	Private Declare Function ECF_UsaRelatorioGerencialMFD Lib "CONVECF.DLL" (ByVal Texto As String) As Integer
	
	Private Declare Function ECF_FechaRelatorioGerencial Lib "CONVECF.DLL" () As Integer
	
	''' <summary>
	''' Declared without a return type and never assigned, so it returns Nothing.
	''' </summary>
	Function RelatorioGerencial()
		' Clearing first leaves the list showing only this run's three statuses.
		Form1.List1.Items.Clear()

        Dim Titulo As String = "01"
        Dim Retorno_Funcao As Object
        Dim Texto_Relatorio As String
		Retorno_Funcao = ECF_AbreRelatorioGerencialMFD(Titulo)
		Form1.List1.Items.Add(" 'ECF_AbreRelatorioGerencialMFD' - Status: " & Retorno_Funcao)
		
		' The closing total is 1234,56 + 1122,33 = 2356,89, with a comma as decimal separator.
		' Today is formatted by the current culture, and the Chr(16) sequences reach the DLL
		' unchanged.
		Texto_Relatorio = Chr(16) & "B" & Chr(16) & "E" & Chr(16) & "B" & "REL.GERENCIAL" & Chr(16) & "N" & vbCrLf & _
                          "----------OPERADORES---------" & vbCrLf & _
                          "OPERADOR 1:        MOVIMENTO:" & Today & vbCrLf & _
                          "VENDA BRUTA:            1234,56" & vbCrLf & _
                          "REL.GERENCIAL" & Chr(16) & "N" & vbCrLf & _
                          "----------OPERADORES---------" & vbCrLf & _
                          "OPERADOR 2:        MOVIMENTO:" & Today & vbCrLf & _
                          "VENDA BRUTA:            1122,33" & vbCrLf & _
                          "" & vbCrLf & _
                          "MOVIMENTO TOTAL :         2356,89"

		Retorno_Funcao = ECF_UsaRelatorioGerencialMFD(Texto_Relatorio)
		Form1.List1.Items.Add(" 'ECF_UsaRelatorioGerencialMFD' - Status: " & Retorno_Funcao)
		
		Retorno_Funcao = ECF_FechaRelatorioGerencial()
		Form1.List1.Items.Add(" 'ECF_FechaRelatorioGerencial' - Status: " & Retorno_Funcao)
		
	End Function
End Module
