Imports System.Reflection

''' <summary>
''' Drives Project1's default Form1 as a user does: clicks its menu items by caption, closes each
''' message box a click opens and keeps its text. Each test starts the printer in a fresh folder.
''' </summary>
Public MustInherit Class Ui
    Implements IDisposable

    Protected ReadOnly Pasta As String = Path.Combine(Path.GetTempPath(), "ecf-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Antes As String = Directory.GetCurrentDirectory()

    Protected Sub New()
        Directory.CreateDirectory(Pasta)
        Directory.SetCurrentDirectory(Pasta)
        Janela.List1.Items.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(Antes)
    End Sub

    Protected Shared ReadOnly Property Janela As Global.Project1.Form1
        Get
            Return Global.Project1.My.MyProject.Forms.Form1
        End Get
    End Property

    Protected Shared ReadOnly Property Linhas As List(Of String)
        Get
            Return Janela.List1.Items.Cast(Of String)().ToList()
        End Get
    End Property

    ''' <summary>The texts of the message boxes that the action opened, in order.</summary>
    Public Shared Function Boxes(Acao As Action) As List(Of String)
        Dim Textos As New List(Of String)
        Dim Relogio As New Timer With {.Interval = 20}
        AddHandler Relogio.Tick, Sub()
                                     For Each F As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         Dim Texto = F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                         If Texto Is Nothing Then Continue For
                                         Textos.Add(CStr(Texto.GetValue(F)))
                                         F.Close()
                                     Next
                                 End Sub
        Relogio.Start()
        Try
            Acao()
        Finally
            Relogio.Dispose()
        End Try
        Return Textos
    End Function

    ''' <summary>Clicks the menu item at the caption path and returns the boxes it opened.</summary>
    Public Shared Function Click(ParamArray Legendas As String()) As List(Of String)
        Dim Itens As ToolStripItemCollection = Janela.MainMenuStrip.Items
        Dim Item As ToolStripMenuItem = Nothing
        For Each Legenda In Legendas
            Item = Itens.OfType(Of ToolStripMenuItem)().Single(Function(I) I.Text = Legenda)
            Itens = Item.DropDownItems
        Next
        Return Boxes(Sub() Item.PerformClick())
    End Function

End Class
