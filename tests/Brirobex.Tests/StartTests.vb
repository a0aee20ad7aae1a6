Imports System.Data.SqlClient
Imports Brirobex

' WinForms tests share the one UI thread of the process: none run in parallel.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: AnswerForgottenMessageBoxes>

''' <summary>The program's start: the login, Principal and the dashboard (issue 8).</summary>
Public Class StartTests

    Private Shared ReadOnly Forms As Global.Brirobex.My.MyProject.MyForms = Global.Brirobex.My.MyProject.Forms

    Private Shared Function Scalar(sql As String) As Object
        Using cn As New SqlConnection(Global.Brirobex.My.MySettings.Default.BrirobexConnectionString)
            cn.Open()
            Return New SqlCommand(sql, cn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>Logs in through the login form: the message boxes it showed, and whether it stayed open.</summary>
    Private Shared Function TryLogin(user As String, password As String, Optional whileOpen As Action(Of String) = Nothing) As (Texts As List(Of String), StayedOpen As Boolean)
        Using boxes As New MessageBoxes(whileOpen:=whileOpen), login As New Login
            login.Show()
            login.TxtUtilizador.Text = user
            login.TxtPassword.Text = password
            login.BtnEntrar.PerformClick()
            Application.DoEvents()
            Return (boxes.Texts, login.Visible)
        End Using
    End Function

    <Fact>
    Public Sub Login_AcceptsASeededUser_AndPrincipalStartsWithItsLevelUpToTheLicenceCheck()
        Dim seen As New Dictionary(Of String, String)
        Dim result = TryLogin("admin", "admin1", Sub(text)
                                                     If text.Contains("licença") AndAlso Not seen.ContainsKey("user") Then
                                                         seen("user") = Forms.Principal.lblUser.Text
                                                         seen("level") = Forms.Principal.lbluserLevel.Text
                                                         seen("readonly") = Forms.Principal.User_Level.Text
                                                         seen("online") = CStr(Scalar("SELECT COUNT(*) FROM ON_USERS WHERE Utilizador = 'admin'"))
                                                     End If
                                                 End Sub)

        ' Principal's own licence check stays in force: with no *.lic the start ends at its message.
        Assert.False(result.StayedOpen)
        Assert.Contains("Ficheiro de licença inválido!", result.Texts)
        Assert.Equal("admin", seen("user"))
        Assert.StartsWith("1", seen("level"))
        Assert.StartsWith("1", seen("readonly"))
        Assert.NotEqual("0", seen("online"))
        Assert.Equal("admin", Global.Brirobex.My.MySettings.Default.Utilizador)
        ' The failed check ended the program (Application.Exit): take in its quit message so that
        ' the next test's windows run.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Login_RefusesAWrongPasswordAndAnEmptyName()
        Dim wrong = TryLogin("admin", "errada")
        Assert.Equal({"Utilizador ou password inválidos."}, wrong.Texts)
        Assert.True(wrong.StayedOpen)
        Dim empty = TryLogin("", "admin1")
        Assert.Equal({"Tem de especificar um nome de login."}, empty.Texts)
        Assert.True(empty.StayedOpen)
    End Sub

    <Fact>
    Public Sub Principal_IsBuiltWithItsRibbonCaptionsAndImages()
        Using p As New Principal
            Assert.True(p.IsMdiContainer)
            Assert.Equal("Vendas", p.RibbonTabItem2.Text)
            Assert.Equal("Clientes", p.ButtonItem23.Text)
            Assert.Equal("Factura", p.ButtonItem30.Text)
            Assert.NotNull(p.ButtonItem30.Image)
        End Using
    End Sub

    <Fact>
    Public Sub MenuPrincipal_OpensAsPrincipalsChild_AndAlertsTheProductsAtMinimumStock()
        Scalar("INSERT INTO PRODUTOS (Codigo, Descricao, Existencias, Existen_Min, Visivel) VALUES ('MIN-' + CONVERT(VARCHAR(20), GETDATE(), 114), 'Artigo sem stock', 0, 5, 1)")
        Dim atMinimum = CInt(Scalar("SELECT COUNT(*) FROM PRODUTOS WHERE (EXISTENCIAS < 0 AND VISIVEL = 1) OR (EXISTENCIAS = 0 AND VISIVEL = 1) OR (EXISTENCIAS = EXISTEN_MIN AND VISIVEL = 1)"))
        Dim principal = Forms.Principal
        principal.lblUser.Text = "admin"
        principal.lbluserLevel.Text = "1 - Administrador"
        principal.User_Level.Text = "1 - Administrador"
        Using boxes As New MessageBoxes()
            Dim child = principal.AddChildForm(Of MenuPrincipal)("Menu principal")
            Assert.Same(principal, child.MdiParent)
            ' Principal is not shown in tests (its Load checks the licence), so its hidden child
            ' never loads: the same window is opened on its own.
            child.Dispose()
            Using menu As New MenuPrincipal
                menu.Show()
                Application.DoEvents()
                Assert.True(menu.GroupPanel5.Visible)
                Assert.Equal("Tem " & atMinimum & " artigos que atingiram o stock minimo...", menu.LabelX14.Text)
            End Using
        End Using
    End Sub

End Class
