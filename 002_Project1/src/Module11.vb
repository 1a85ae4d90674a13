''' <summary>
''' Reads counters from the native CONVECF.DLL library and shows them to the user. Each public
''' function fills a string with spaces, passes it to one declared entry point and shows the
''' returned status in a message box. It then appends that same string, now read as the result, to
''' Form1.List1. The two functions with long results split the text on commas and list each field
''' with a number. No state is shared between the functions, so they can run in any order, and each
''' one waits on its message box before the list is updated.
''' </summary>
Module Module11
    ''' <summary>
    ''' Every declaration here returns an Integer status and takes one string that the caller sizes
    ''' beforehand and reads back after the call.
    ''' </summary>
    Private Declare Function ECF_NumeroCuponsCancelados Lib "CONVECF.DLL" (ByVal CuponsCanc As String) As Integer

    Private Declare Function ECF_NumeroIntervencoes Lib "CONVECF.DLL" (ByVal Intervencoes As String) As Integer


    Private Declare Function ECF_ContadorCupomFiscalMFD Lib "CONVECF.DLL" (ByVal CupEmitidos As String) As Integer



    Private Declare Function ECF_NumeroOperacoesNaoFiscais Lib "CONVECF.DLL" (ByVal Operacoes As String) As Integer


    Private Declare Function ECF_ContadoresTotalizadoresNaoFiscaisMFD Lib "CONVECF.DLL" (ByVal Contadores As String) As Integer


    Private Declare Function ECF_VerificaRelatorioGerencialMFD Lib "CONVECF.DLL" (ByVal RelGerencial As String) As Integer


    Private Declare Function ECF_ContadorComprovantesCreditoMFD Lib "CONVECF.DLL" (ByVal Comprovantes As String) As Integer


    Private Declare Function ECF_ContadorOperacoesNaoFiscaisCanceladasMFD Lib "CONVECF.DLL" (ByVal OperCanc As String) As Integer


    Private Declare Function ECF_ContadorFitaDetalheMFD Lib "CONVECF.DLL" (ByVal ContadorFita As String) As Integer


    Private Declare Function ECF_ContadorRelatoriosGerenciaisMFD Lib "CONVECF.DLL" (ByVal QTRelat As String) As Integer


    Private Declare Function ECF_NumeroReducoes Lib "CONVECF.DLL" (ByVal CRZ As String) As Integer

    Function NumIntervencoes()
        Dim Intervencoes As String
        Dim Stts

        ' The four spaces are the room the call writes into, and this same string is listed
        ' afterwards, so its width fixes how many characters can appear.
        Intervencoes = Space(4)
        Stts = ECF_NumeroIntervencoes(Intervencoes)

        ' The status is only shown, and the counter is listed whatever status came back.
        MsgBox(" 'Nº de Intervenções' " & vbCrLf & "Status: " & Stts)

        Form1.List1.Items.Add("Nº Intervenções: " & Intervencoes)
    End Function

    Function NumCupomFiscal()

        Dim Cupons As String
        Dim Stts

        ' This buffer holds six characters, wider than the four used for the intervention,
        ' cancellation and reduction counters.
        Cupons = Space(6)
        Stts = ECF_ContadorCupomFiscalMFD(Cupons)

        MsgBox(" 'Nº de Cupons' " & vbCrLf & "Status: " & Stts)
        Form1.List1.Items.Add("Nº Cupons: " & Cupons)
    End Function

    Function NumCuponsCancelados()

        Dim Cancelados As String
        Dim Stts

        Cancelados = Space(4)
        Stts = ECF_NumeroCuponsCancelados(Cancelados)

        MsgBox(" 'Nº de Cupons Cancelados' " & vbCrLf & "Status: " & Stts)
        Form1.List1.Items.Add("Nº Cupons Cancelados: " & Cancelados)
    End Function

    Function OperacoesNaoFiscais()

        Dim ComNFs As String
        Dim Stts

        ComNFs = Space(6)
        Stts = ECF_NumeroOperacoesNaoFiscais(ComNFs)

        MsgBox(" 'Nº Comprovantes Não-Fiscais' " & vbCrLf & "Status: " & Stts)
        Form1.List1.Items.Add("Nº Comprovantes Não-Fiscais: " & ComNFs)
    End Function

    Function ContTotalizadoresNaoFiscais()
        Dim Stts As Object
        Dim TComNFs As String
        Dim Cont1, Pos1, Campo
        ' 149 characters are reserved for a comma-separated run of counters, which the loop below
        ' splits apart.
        TComNFs = Space(149)
        Stts = ECF_ContadoresTotalizadoresNaoFiscaisMFD(TComNFs)

        MsgBox(" 'Contador dos Totalizadores Não-Fiscais' " & vbCrLf & "Status: " & Stts)
        Form1.List1.Items.Add("")
        Form1.List1.Items.Add("Contador dos Totalizadores Não-Fiscais:")
        Cont1 = 1
        Pos1 = 1

        ' Pos1 starts at 1 only so the loop is entered. Each pass cuts off the text up to and
        ' including the first comma, and the loop ends when no comma is left. For "12,5,7" it
        ' lists 01: 12 and 02: 5, leaving "7".
        Do While Pos1 > 0
            Pos1 = InStr(1, TComNFs, ",")

            If Pos1 > 0 Then
                Campo = Left(TComNFs, Pos1 - 1)
                TComNFs = Right(TComNFs, Len(TComNFs) - Pos1)
                ' Right("0" & Cont1, 2) pads the number to two digits: 7 becomes "07", and 12
                ' becomes "012" and then "12".
                Form1.List1.Items.Add("    " & Right("0" & Cont1, 2) & ": " & Campo)
                Cont1 = Cont1 + 1
            End If
        Loop
        ' The text after the last comma, trailing padding included, becomes the final field, and
        ' its number is not zero-padded. With no comma at all, the whole buffer is listed as field
        ' 1.
        Form1.List1.Items.Add("    " & Cont1 & ": " & TComNFs)
    End Function

    Function RGerencial()
        Dim Stts As Object, RGer As String
        Dim Cont1, Pos1, Campo
        ' A 659-character buffer is split with the same comma loop as ContTotalizadoresNaoFiscais.
        RGer = Space(659)
        Stts = ECF_VerificaRelatorioGerencialMFD(RGer)

        MsgBox(" 'Contador dos Relatório' " & vbCrLf & "Status: " & Stts)
        Form1.List1.Items.Add("")
        Form1.List1.Items.Add("Contador dos Relatório:")
        Cont1 = 1
        Pos1 = 1

        Do While Pos1 > 0
            Pos1 = InStr(1, RGer, ",")

            If Pos1 > 0 Then
                Campo = Left(RGer, Pos1 - 1)
                RGer = Right(RGer, Len(RGer) - Pos1)
                Form1.List1.Items.Add("    " & Right("0" & Cont1, 2) & ": " & Campo)
                Cont1 = Cont1 + 1
            End If
        Loop

        ' After the final field, a blank line closes the block, which ContTotalizadoresNaoFiscais
        ' does not add.
        Form1.List1.Items.Add("    " & Cont1 & ": " & RGer)
        Form1.List1.Items.Add("")
    End Function

    Function NumComprovantesCredito()

        Dim Comp As String
        Dim Stts

        Comp = Space(4)
        Stts = ECF_ContadorComprovantesCreditoMFD(Comp)

        MsgBox(" 'Contador dos Comprovantes Crédito' " & vbCrLf & "Status: " & Stts)
        ' The list label differs from the message box text. The buffer holds four characters.
        Form1.List1.Items.Add("Nº TEF: " & Comp)
    End Function

    Function OperacoesNFCanceladas()

        Dim CanceladosNFs As String
        Dim Stts

        CanceladosNFs = Space(4)
        Stts = ECF_ContadorOperacoesNaoFiscaisCanceladasMFD(CanceladosNFs)

        MsgBox(" 'Contador de Operações Não-Fiscais Canceladas' " & vbCrLf & "Status: " & Stts)
        Form1.List1.Items.Add("Cancelamentos Não-Fiscal: " & CanceladosNFs)
    End Function

    Function ContadorMFD()

        Dim ContMFD As String
        Dim Stts

        ContMFD = Space(6)
        Stts = ECF_ContadorFitaDetalheMFD(ContMFD)

        MsgBox(" 'Contador de Fita Detalhe' " & vbCrLf & "Status: " & Stts)
        Form1.List1.Items.Add("Contador de Fita detalhe: " & ContMFD)
    End Function

    Function ContadorRG()

        Dim GerRel As String
        Dim Stts

        GerRel = Space(6)
        Stts = ECF_ContadorRelatoriosGerenciaisMFD(GerRel)

        MsgBox(" 'Contador Geral de Relatório Gerencial' " & vbCrLf & "Status: " & Stts)
        Form1.List1.Items.Add("Contador de Gerencial: " & GerRel)
    End Function

    Function ContadorRZ()

        Dim ReducaoZ As String
        Dim Stts

        ' This uses a four-character buffer, like the intervention and cancelled-coupon counters.
        ReducaoZ = Space(4)
        Stts = ECF_NumeroReducoes(ReducaoZ)

        MsgBox(" 'Contador de Redução Z' " & vbCrLf & "Status: " & Stts)
        Form1.List1.Items.Add("Contador de Redução Z: " & ReducaoZ)
    End Function
End Module
