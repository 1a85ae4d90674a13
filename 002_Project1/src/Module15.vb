''' <summary>
''' Reads fiscal dates, document counters and grand totals from the printer through CONVECF.DLL, and
''' lists the last reduction's data on Form1. Most functions space-fill one or two reply buffers,
''' call a single native routine that fills them, show the status in a message box and append the
''' results to List1. Routines with two output buffers fill both in one call, so each pair of lines
''' in the list comes from the same reading. DadosUltimaReducao splits a long comma-separated reply
''' into one line per field. MapaResumo only triggers the report and shows its status. None of the
''' functions depends on another having run.
''' </summary>
Module Module15

    Private Declare Function ECF_DataHoraUltimoDocumentoMFD Lib "CONVECF.DLL" (ByVal DataHora As String) As Integer
    Private Declare Function ECF_DataHoraReducao Lib "CONVECF.DLL" (ByVal DataReducao As String, ByVal HoraReducao As String) As Integer
    Private Declare Function ECF_DataMovimentoUltimaReducaoMFD Lib "CONVECF.DLL" (ByVal Data As String) As Integer
    Private Declare Function ECF_InicioFimCOOsMFD Lib "CONVECF.DLL" (ByVal Inicial As String, ByVal Final As String) As Integer
    Private Declare Function ECF_InicioFimGTsMFD Lib "CONVECF.DLL" (ByVal GTInicial As String, ByVal GTFinal As String) As Integer
    Private Declare Function ECF_GrandeTotalUltimaReducaoMFD Lib "CONVECF.DLL" (ByVal GTotal As String) As Integer
    Private Declare Function ECF_DadosUltimaReducao Lib "CONVECF.DLL" (ByVal DadosRed As String) As Integer
    Private Declare Function ECF_MapaResumoMFD Lib "CONVECF.DLL" () As Integer

    ' Datas, Horas, Contadores e Totalizadores Fiscais

    Public Function DataHoraUltimoDocumento()
        Dim DataHora As String
        Dim Ret As Object
        ' One 12-character reply holds both parts, and it is split in half below: for
        ' "ABCDEFGHIJKL" the date shows "ABCDEF" and the time "GHIJKL".
        DataHora = Space(12)
        Ret = ECF_DataHoraUltimoDocumentoMFD(DataHora)
        MsgBox(" 'Data e Hora do Último Documento' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Data do Último Documento: " & Left(DataHora, 6))
        Form1.List1.Items.Add("Hora do Último Documento: " & Right(DataHora, 6))

    End Function
    Public Function DataHoraReducao()

        Dim DataReducao As String
        Dim HoraReducao As String

        Dim Ret As Object

        DataReducao = Space(6)
        HoraReducao = Space(6)

        ' Both buffers are filled by this single call, so date and time belong to the same
        ' reduction.
        Ret = ECF_DataHoraReducao(DataReducao, HoraReducao)
        MsgBox(" 'Data e Hora da Última Redução' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Data Última Redução:" & DataReducao)
        Form1.List1.Items.Add("Hora Última Redução:" & HoraReducao)

    End Function
    Public Function DataMovimentoUltimaReducao()
        Dim Data As String
        Dim Ret As Object

        Data = Space(6)
        Ret = ECF_DataMovimentoUltimaReducaoMFD(Data)
        MsgBox(" 'Data de Movimento da Última Redução' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Data de Movimento da Última Redução: " & Data)
    End Function
    Public Function COOInicialFinal()

        Dim COOInicial As String
        Dim COOFinal As String
        Dim Ret As Object

        COOInicial = Space(6)
        ' Both counter buffers are six characters, matching the width reserved for each COO.
        COOFinal = Space(6)

        Ret = ECF_InicioFimCOOsMFD(COOInicial, COOFinal)
        MsgBox(" 'COO Inicial e Final' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("COO Inicial: " & COOInicial)
        Form1.List1.Items.Add("COO Final: " & COOFinal)

    End Function
    Public Function GTInicialFinal()

        Dim GTInicial As String
        Dim GTFinal As String
        Dim Ret As Object

        ' Grand totals get 18 characters each, wider than the 14 used for subtotals elsewhere.
        GTInicial = Space(18)
        GTFinal = Space(18)

        Ret = ECF_InicioFimGTsMFD(GTInicial, GTFinal)
        MsgBox(" 'GT Inicial e Final' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("GT Inicial: " & GTInicial)
        Form1.List1.Items.Add("GT Final: " & GTFinal)

    End Function
    Public Function GTUltimaReducao()
        Dim GrandeTotal As String
        Dim Ret As Object

        GrandeTotal = Space(18)
        Ret = ECF_GrandeTotalUltimaReducaoMFD(GrandeTotal)
        MsgBox(" 'GT da Última Redução' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("GT após a Redução: " & GrandeTotal)
    End Function

    ' Relatórios 

    Public Function DadosUltimaReducao()

        Dim DadosRed As String
        Dim Ret As Object
        Dim ChrPtr As Integer
        Dim Posic
        Dim Str As String

        ' All fields of the last reduction come back in this one 1278-character buffer.
        DadosRed = Space(1278)

        ' No status box is shown here; the fields are listed straight after the call.
        Ret = ECF_DadosUltimaReducao(DadosRed)

        Form1.List1.Items.Add("")
        Form1.List1.Items.Add(" Dados da Última Redução:")
        ChrPtr = 1
        Do While ChrPtr > 0
            ' The search restarts at position 1 because each pass cuts the consumed field off the
            ' front.
            ChrPtr = InStr(1, DadosRed, ",")
            If ChrPtr > 0 Then
                Str = Left(DadosRed, ChrPtr - 1)
                ' Keeps only the text after the comma, so "A,B,C" becomes "B,C".
                DadosRed = Right(DadosRed, Len(DadosRed) - ChrPtr)
                Form1.List1.Items.Add("    : " & Str)
                Posic = Posic + 1
            End If

        Loop

        ' The text after the last comma is listed here, so every field appears: "A,B,C" gives A,
        ' B, then C, and a reply with no comma is listed whole.
        Form1.List1.Items.Add("    : " & DadosRed)
        Form1.List1.Items.Add("")

    End Function
    Public Function MapaResumo()
        Dim Ret As Object
        ' No buffer is passed; the routine only produces the report, so only its status is shown.
        Ret = ECF_MapaResumoMFD()
        MsgBox(" 'Geração do Mapa Resumo' " + vbCrLf + "Status: " & Ret)
    End Function

End Module
