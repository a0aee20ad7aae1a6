Imports System.Data.SqlClient
Imports Brirobex

''' <summary>The program's start: the login, Principal and the dashboard.</summary>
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
        Using boxes As New Dialogos With {.Enquanto = whileOpen}, login As New Login
            login.Show()
            login.TxtUtilizador.Text = user
            login.TxtPassword.Text = password
            login.BtnEntrar.PerformClick()
            Application.DoEvents()
            Return (boxes.Mensagens, login.Visible)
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
        ' The failed check ended the program (Application.Exit, and the login's own): take in their
        ' quit messages so that the next test's windows run.
        Espera()
    End Sub

    ''' <summary>
    ''' The login as the start runs it, the main form of My.Application's message loop: the loop ends
    ''' after the licence refusal (else, after 30 s, the test ends it and fails).
    ''' </summary>
    <Fact>
    Public Sub Login_InTheStartsLoop_EndsTheProgramAfterTheLicenceRefusal()
        Dim contexto As ApplicationContext = Global.Brirobex.My.MyProject.Application.ApplicationContext
        Dim login As Login = Forms.Login
        Dim inicio As Date = Now
        Dim parado As Boolean = False
        contexto.MainForm = login
        Using boxes As New Dialogos(), relogio As New Timer With {.Interval = 100}
            AddHandler relogio.Tick, Sub()
                                         If login.Visible AndAlso login.TxtPassword.Text = "" Then
                                             login.TxtUtilizador.Text = "admin"
                                             login.TxtPassword.Text = "admin1"
                                             login.BtnEntrar.PerformClick()
                                         ElseIf (Now - inicio).TotalSeconds > 30 Then
                                             parado = True
                                             relogio.Stop()
                                             contexto.MainForm = Nothing
                                             Application.ExitThread()
                                         End If
                                     End Sub
            relogio.Start()
            Application.Run(contexto)
            Assert.Contains("Ficheiro de licença inválido!", boxes.Mensagens)
        End Using
        Assert.False(parado, "The start still ran after the licence refusal.")
    End Sub

    ''' <summary>Runs <paramref name="trabalho"/> as a new user, with no settings saved yet (a folder of its own).</summary>
    Private Shared Sub NovoUtilizador(ByVal trabalho As Action)
        Dim dados As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME"), config As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim pasta As String = Apoio.Pasta("utilizador")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", pasta)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", pasta)
        Try
            trabalho()
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", dados)
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
        End Try
    End Sub

    ''' <summary>A new user's settings read the report folder that the program's config gives, where the layouts are.</summary>
    <Fact>
    Public Sub Settings_OfANewUser_ReadTheReportFolderOfTheConfig()
        NovoUtilizador(Sub()
                           Dim pasta As String = New Global.Brirobex.My.MySettings().Reports
                           Assert.True(IO.File.Exists(IO.Path.Combine(pasta, "Stock_Minimo.frx")), pasta)
                       End Sub)
    End Sub

    ''' <summary>The first save of a new user's settings (the login's) keeps the settings that the program has not read yet.</summary>
    <Fact>
    Public Sub Settings_TheFirstSaveKeepsTheSettingsNotReadYet()
        NovoUtilizador(Sub()
                           Dim definicoes As New Global.Brirobex.My.MySettings
                           definicoes.Utilizador = "admin"
                           definicoes.Save()
                           Dim seguinte As New Global.Brirobex.My.MySettings
                           Assert.Equal("pt-PT", seguinte.idioma)
                           Assert.Equal("7", seguinte.Estilo)
                       End Sub)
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
        ' Stock 2 with a minimum of 5: below the minimum, so it counts too.
        Scalar("INSERT INTO PRODUTOS (Codigo, Descricao, Existencias, Existen_Min, Visivel) VALUES ('MINB-' + CONVERT(VARCHAR(20), GETDATE(), 114), 'Artigo abaixo do minimo', 2, 5, 1)")
        Dim atMinimum = CInt(Scalar("SELECT COUNT(*) FROM PRODUTOS WHERE (EXISTENCIAS < 0 AND VISIVEL = 1) OR (EXISTENCIAS = 0 AND VISIVEL = 1) OR (EXISTENCIAS <= EXISTEN_MIN AND VISIVEL = 1)"))
        Dim principal = Forms.Principal
        principal.lblUser.Text = "admin"
        principal.lbluserLevel.Text = "1 - Administrador"
        principal.User_Level.Text = "1 - Administrador"
        Using boxes As New Dialogos()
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
