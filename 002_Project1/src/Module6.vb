' Reads version and serial text from CONVECF.DLL into space-filled buffers made beforehand, then
' shows the return code and logs the text in Form1.List1, with one routine per public function.
' For a Declare, a ByVal String argument is passed so that the DLL can write into it and the
' change comes back to the caller.
Imports Microsoft.VisualBasic.Compatibility

Module Module6

    Private Declare Function ECF_VersaoDll Lib "CONVECF.DLL" (ByVal Versao As String) As Integer

    Private Declare Function ECF_VersaoFirmwareMFD Lib "CONVECF.DLL" (ByVal Firmware As String) As Integer

    Private Declare Function ECF_NumeroSerieMFD Lib "CONVECF.DLL" (ByVal NumSerie As String) As Integer

    Private Declare Function ECF_NumeroSerieMemoriaMFD Lib "CONVECF.DLL" (ByVal NumeroSerieMFD As String) As Integer

    Public Function VersaoDll()
        Dim Retorno
        Dim Versao As String
        ' Nine characters is the room the DLL gets. Text shorter than the buffer keeps its
        ' trailing spaces in the log, since nothing trims it.
        Versao = Space(9)
        Retorno = ECF_VersaoDll(Versao)
        MsgBox(" 'Versão da Dll' " & vbNewLine & "Status: " & Retorno)
        Form1.List1.Items.Add("Versão da dll: " & Versao)
    End Function

    Public Function VersaoFirmwareMFD()
        Dim Retorno
        Dim Firmware As String
        Firmware = Space(6)
        Retorno = ECF_VersaoFirmwareMFD(Firmware)
        MsgBox(" 'Versão do Firmware' " & vbNewLine & "Status: " & Retorno)
        Form1.List1.Items.Add("Versão do Firmware: " & Firmware)
    End Function


    Public Function NumSerieMFD()
        Dim Retorno
        Dim NumSerie As String
        NumSerie = Space(20)
        Retorno = ECF_NumeroSerieMFD(NumSerie)
        MsgBox(" 'Nº de Série' " & vbNewLine & "Status: " & Retorno)
        Form1.List1.Items.Add("Nº de Série: " & NumSerie)
    End Function

    Public Function SerieMemoriaMFD()
        Dim Retorno
        Dim NumeroSerieMFD As String
        ' The notice is only informational; the query still runs on any printer.
        MsgBox("Função utilizada somente nas Impressoras Térmicas", MsgBoxStyle.Information)
        NumeroSerieMFD = Space(20)
        Retorno = ECF_NumeroSerieMemoriaMFD(NumeroSerieMFD)
        MsgBox(" 'Nº de Série - MFD' " & vbNewLine & "Status: " & Retorno)
        Form1.List1.Items.Add("Nº de Série: " & NumeroSerieMFD)
    End Function

End Module
