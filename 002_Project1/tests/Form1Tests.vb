Public Class Form1Tests
    Inherits Ui

    <Fact>
    Public Sub V1_Start_OpensTheDefaultForm1WithList1AndItsMenus()
        Dim Aberta As Global.Project1.Form1 = Nothing
        Dim Menus As String() = Nothing
        Dim Relogio As New Timer With {.Interval = 50}
        AddHandler Relogio.Tick, Sub()
                                     Aberta = Application.OpenForms.OfType(Of Global.Project1.Form1)().FirstOrDefault()
                                     If Aberta Is Nothing Then Return
                                     Menus = Aberta.MainMenuStrip.Items.Cast(Of ToolStripItem)().Select(Function(I) I.Text).ToArray()
                                     Aberta.Close()
                                 End Sub
        Relogio.Start()
        GetType(Global.Project1.Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {})
        Relogio.Dispose()
        Assert.NotNull(Aberta)
        Assert.Equal(12, Menus.Length)
        Assert.Contains("Caixa", Menus)
    End Sub

    <Fact>
    Public Sub V2_Identificacao_ListsTheVersionsAndSerialNumbers()
        Assert.Equal({" 'Versão da Dll' " & vbCrLf & "Status: 1"}, Click("Identificação", "VersaoDll"))
        Click("Identificação", "NumSerieMFD")
        Assert.Equal({"Versão da dll: 1.0.0.0  ", "Nº de Série: SW0612000000042MFD01"}, Linhas)
    End Sub

End Class
