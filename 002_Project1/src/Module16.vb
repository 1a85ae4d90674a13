''' <summary>
''' Asks the fiscal printer, through CONVECF.DLL, to produce reports from its detailed tape memory.
''' Each public function clears Form1.List1, calls one routine that takes no arguments, and writes
''' that routine's status into the list instead of a message box. The functions are independent and
''' can be called in any order.
''' </summary>
Module Module16

    ' Retorna os Registros Tipo '60' da Memória de Fita Detalhada('Obsoleto')
    Private Declare Function ECF_RegistrosTipo60 Lib "CONVECF.DLL" () As Integer
    ' Retorna o Relatório Mestre da Memória Fita Detalhada
    Private Declare Function ECF_RelatorioTipo60Mestre Lib "CONVECF.DLL" () As Integer
    ' Retorna o Relatório Analítico da Memória Fita Detalhada
    Private Declare Function ECF_RelatorioTipo60AnaliticoMFD Lib "CONVECF.DLL" () As Integer
    ' Gera o Arquivo Sintegra 2004 da Memória Fita Detalhada
    Private Declare Function ECF_ArquivoSintegra2004MFD Lib "CONVECF.DLL" (ByVal itipo As Integer, ByVal cArquivo As String, ByVal cMes As String, ByVal cAno As String, ByVal cMesf As String, ByVal cAnof As String, ByVal cRazaoSocial As String, ByVal cEndereco As String, ByVal cNumero As String, ByVal cComplemento As String, ByVal cBairro As String, ByVal cCidade As String, ByVal cUF As String, ByVal cCEP As String, ByVal cTelefone As String, ByVal cFax As String, ByVal cContato As String) As Integer
    Private Declare Function ECF_RelatorioSintegraMFD Lib "CONVECF.DLL" (ByVal TipoRel As Integer, ByVal Arquivo As String, ByVal MesInic As String, ByVal AnoInic As String, ByVal Razao As String, ByVal Ender As String, ByVal Numero As String, ByVal Compl As String, ByVal Bairro As String, _
                                 ByVal Cidade As String, ByVal CEP As String, ByVal Telefone As String, ByVal Fax As String, ByVal Contato As String) As Integer


    '--------------------------
    ' MEMÓRIA FITA DETALHADA
    '--------------------------

    Public Function RegistrosTipo60()
        ' Clearing first leaves the list holding only this call's status line.
        Form1.List1.Items.Clear()
        Dim Ret As Object
        ' The routine takes no input, so its result is the only information that comes back.
        Ret = ECF_RegistrosTipo60()
        Form1.List1.Items.Add(" 'ECF_RegistrosTipo60' - Status: " & Ret)
    End Function
    Public Function RelatorioTipo60Mestre()
        Form1.List1.Items.Clear()
        Dim Ret As Object
        Ret = ECF_RelatorioTipo60Mestre()
        ' The label reads "RegistrosTipo60Mestre" even though the routine called is
        ' ECF_RelatorioTipo60Mestre.
        Form1.List1.Items.Add(" 'ECF_RegistrosTipo60Mestre' - Status: " & Ret)
    End Function
    Public Function RelatorioTipo60AnaliticoMFD()
        Form1.List1.Items.Clear()
        Dim Ret As Object
        ' Like the other two, only the returned status is reported, and the list is cleared above.
        Ret = ECF_RelatorioTipo60AnaliticoMFD()
        Form1.List1.Items.Add(" 'ECF_RegistrosTipo60AnaliticoMFD' - Status: " & Ret)
    End Function


End Module
