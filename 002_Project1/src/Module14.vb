''' <summary>
''' Reads the remaining capacity, size and movement date of the MFD from the fiscal printer through
''' CONVECF.DLL. Each function is independent and follows the same steps: it space-fills a reply
''' buffer, calls one native routine, shows the status in a message box and appends the buffer to
''' Form1.List1. Three of them show an information notice first, and the native call still runs
''' after the notice is dismissed.
''' </summary>
Module Module14

    Private Declare Function ECF_PercentualLivreMFD Lib "CONVECF.DLL" (ByVal PMemLivre As String) As Integer
    Private Declare Function ECF_TotalLivreMFD Lib "CONVECF.DLL" (ByVal MemLivre As String) As Integer
    Private Declare Function ECF_ReducoesRestantesMFD Lib "CONVECF.DLL" (ByVal Reducoes As String) As Integer
    Private Declare Function ECF_TamanhoTotalMFD Lib "CONVECF.DLL" (ByVal TMemLivre As String) As Integer
    Private Declare Function ECF_DataMovimento Lib "CONVECF.DLL" (ByVal Data As String) As Integer

    ' Memória de Fita Detalhada 

    Public Function PercentualLivreMFD()
        Dim PMemLivre As String
        Dim Ret As Object
        ' The notice cannot cancel anything; the query below runs whatever printer is attached.
        MsgBox("Função utilizada somente nas Impressoras Térmicas", MsgBoxStyle.Information)
        PMemLivre = Space(6)
        Ret = ECF_PercentualLivreMFD(PMemLivre)
        MsgBox(" 'Percentual Livre' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Percentual Livre da MFD: " & PMemLivre)
    End Function
    Public Function TotalLivreMFD()
        Dim TMemLivre As String
        Dim Ret As Object
        MsgBox("Função utilizada somente nas Impressoras Térmicas", MsgBoxStyle.Information)
        ' Ten characters are reserved for the free byte count that the DLL writes back.
        TMemLivre = Space(10)
        Ret = ECF_TotalLivreMFD(TMemLivre)
        MsgBox(" 'Total Livre' " + vbCrLf + "Status: " & Ret)

        ' The reply is listed as raw text with " bytes" appended, not converted to a number.
        Form1.List1.Items.Add("Total Livre da MFD: " & TMemLivre & " bytes")

    End Function
    Public Function ReducoesRestantes()

        Dim Reducoes As String
        Dim Ret As Object

        ' Four characters hold the count of remaining reductions.
        Reducoes = Space(4)
        Ret = ECF_ReducoesRestantesMFD(Reducoes)
        MsgBox(" 'Reduções Restantes' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Reduções Z Restantes: " & Reducoes)
    End Function
    Public Function TamanhoTotalMFD()
        Dim TMemLivre As String
        Dim Ret As Object
        MsgBox("Função utilizada somente nas Impressoras Térmicas", MsgBoxStyle.Information)
        ' This reuses the TMemLivre name, but here it receives the total MFD size rather than the
        ' free space.
        TMemLivre = Space(10)
        Ret = ECF_TamanhoTotalMFD(TMemLivre)
        MsgBox(" 'Tamanho Total da MFD' " + vbCrLf + "Status: " & Ret)

        Form1.List1.Items.Add("Tamanho Total da MFD: " & TMemLivre & " bytes")
    End Function

    ' Retorna a Data do Uso da MFD

    Public Function DataMovimento()
        Dim Data As String
        Dim Ret As Object
        ' Six characters are reserved for the movement date reply.
        Data = Space(6)
        Ret = ECF_DataMovimento(Data)
        MsgBox(" 'Data de Movimento' " + vbCrLf + "Status: " & Ret)
        Form1.List1.Items.Add("Data de Movimento: " & Data)
    End Function

End Module
