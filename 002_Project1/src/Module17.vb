''' <summary>
''' Cancels the current receipt via the DLL, clearing Form1.List1 before showing the status.
''' </summary>
Module Module17

	Private Declare Function ECF_CancelaCupom Lib "CONVECF.DLL" () As Integer
	Public Function CancelarCupom()
	Form1.List1.Items.Clear()
	Dim X
		X = ECF_CancelaCupom
		Form1.List1.Items.Add(" 'Cancelar Cupom' - Status: " & X)
	End Function

End Module
