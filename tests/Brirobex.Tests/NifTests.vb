Imports System.Reflection

Namespace Documentos

''' <summary>
''' The check of a Portuguese NIF typed in a document (Documentos, FormVerificaNIF): the number is
''' checked locally and then with the EU VAT number service (VIES, its stand-in stubs/Vies), and the
''' box shows the answer. Uses the test support of Apoio.vb (Apoio, Dialogos).
''' </summary>
<Collection("Forms")>
Public Class NifTests

    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>Types the NIF in the box and leaves it, as the user does.</summary>
    Private Shared Sub EscreveNif(ByVal caixa As TextBox, ByVal nif As String)
        caixa.Text = nif
        GetType(Control).GetMethod("OnValidated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(caixa, New Object() {EventArgs.Empty})
        Espera(200)
    End Sub

    <Fact>
    Public Sub NifValidoConfirmadoPeloViesEInvalidoRecusado()
        Using d As New Dialogos()
            Ctl(Of Object)(Principal, "ButtonItem30").RaiseClick()
            Principal.ChildDocumentos.Dispose()
            Dim frm As New Global.Brirobex.Documentos
            Abre(frm)
            Ctl(Of ToolStripItem)(frm, "BindingNavigatorAddNewItem").PerformClick()
            Espera(200)
            Ctl(Of TextBox)(frm, "PaísTextBox").Text = "Portugal"
            Dim nif = Ctl(Of TextBox)(frm, "NIFTextBox")
            ' Valid for the service: green, and no "Erro ao Validar NIF!".
            EscreveNif(nif, "999999990")
            Assert.True(Color.LightGreen = nif.BackColor, String.Join(" | ", d.Mensagens))
            Assert.Empty(d.Mensagens)
            ' A wrong check digit: refused (red), without asking the service.
            EscreveNif(nif, "999999991")
            Assert.Equal(Color.Red, nif.BackColor)
            Assert.Empty(d.Mensagens)
            Ctl(Of ToolStripItem)(frm, "ToolStripButton3").PerformClick()
            frm.Close()
        End Using
    End Sub

End Class

End Namespace
