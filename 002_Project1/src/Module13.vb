''' <summary>
''' Queries printer status through CONVECF.DLL, with one native routine behind each public function.
''' Each function calls its routine, shows the raw return code in a message box, then appends a
''' readable result to Form1.List1, so the list keeps a running log across calls. The functions
''' share no state and need no call order. The DLL fills the output arguments through ByRef
''' parameters, and they are logged whatever the return code says.
''' </summary>
Module Module13

    Private Declare Function ECF_VerificaImpressoraLigada Lib "CONVECF.DLL" () As Integer

    Private Declare Function ECF_FlagsFiscais Lib "CONVECF.DLL" (ByRef FlagFiscal As Integer) As Integer

    Private Declare Function ECF_VerificaEstadoImpressoraMFD Lib "CONVECF.DLL" (ByRef Ack As Integer, ByRef St1 As Integer, ByRef St2 As Integer, ByRef St3 As Integer) As Integer

    Private Declare Function ECF_RetornoImpressoraMFD Lib "CONVECF.DLL" (ByRef Ack As Integer, ByRef St1 As Integer, ByRef St2 As Integer, ByRef St3 As Integer) As Integer

    Private Declare Function ECF_StatusEstendidoMFD Lib "CONVECF.DLL" (ByRef iStatus As Integer) As Integer

    Public Function ImpressoraLigada()
        Dim Retorno
        Retorno = ECF_VerificaImpressoraLigada()
        MsgBox(" 'Verifica Impressora Ligada' " & vbNewLine & "Status: " & Retorno)
        ' Only a return code of 1 counts as a printer that is on; every other value, including
        ' errors, is logged as a communication problem.
        If Retorno = 1 Then : Form1.List1.Items.Add("Impressora Ligada: Impressora Ligada")
        Else : Form1.List1.Items.Add("Impressora Ligada: Problema na Comunicação") : End If
    End Function

    Public Function FlagsFiscais()
        Dim Retorno
        Dim FlagFiscal As Integer
        Retorno = ECF_FlagsFiscais(FlagFiscal)
        MsgBox(" 'Flags Fiscais' " & vbNewLine & "Status: " & Retorno)
        Form1.List1.Items.Add("Flag Fiscal: " & FlagFiscal)
    End Function

    Public Function EstadoImpressora()
        Dim Retorno
        ' Ack, St1 and St2 are Object and St3 is Integer; for the ByRef Integer parameters VB
        ' converts the Object values on the way in and copies the results back, so all four show
        ' as numbers.
        Dim Ack, St1, St2 As Object, St3 As Integer
        Retorno = ECF_VerificaEstadoImpressoraMFD(Ack, St1, St2, St3)
        MsgBox(" 'Verifica Estado da Impressora' " & vbNewLine & "Status: " & Retorno)
        Form1.List1.Items.Add("Estado Impressora: " & Ack & ", " & St1 & ", " & St2 & ", " & St3)
    End Function

    Public Function RetornoImpressora()
        Dim Retorno
        Dim Ack, St1, St2 As Object, St3 As Integer
        Retorno = ECF_RetornoImpressoraMFD(Ack, St1, St2, St3)
        MsgBox(" 'Retorno da Impressora' " & vbNewLine & "Status: " & Retorno)
        Form1.List1.Items.Add("RetornoImpressora: " & Ack & ", " & St1 & ", " & St2 & ", " & St3)
    End Function

    Public Function StatusEstendido()
        Dim Retorno
        Dim iStatus As Integer
        Retorno = ECF_StatusEstendidoMFD(iStatus)
        MsgBox(" 'Status Estendido' " & vbNewLine & "Status: " & Retorno)
        Form1.List1.Items.Add("StatusEstendido: " & iStatus)
    End Function


End Module
