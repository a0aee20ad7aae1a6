' Part of the main MDI form: it checks a remote server for a different build, hands over to an
' external updater, and opens child windows from ribbon buttons. CheckUpdate pings the update host
' and downloads a '|'-separated info text using the updateUserName and updatePassword values. It
' compares the text's first field with the build label. If they differ and the user answers Yes,
' it removes the user from ON_USERS, starts BrirobexUpdater.exe and calls killprocess on the
' program's own executable name. The click handlers log the click and go through AddChildForm,
' which either reuses an open window of the same type and Tag group or creates, tags, logs and
' shows a new MDI child.
Imports System.IO.IsolatedStorage
Imports System.Net
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Reflection.Assembly

Partial Public Class Principal
    Inherits DevComponents.DotNetBar.Office2007RibbonForm



    '----------------------------VERIFICAR_SE EXISTEM ACTUALIZACOES-------------------------------------------------------------
    ''' <summary>
    ''' Reads the first column of the first CONFIGURACOES row. On any error a message is shown and
    ''' the empty string set below is returned, so callers must cope with an empty value.
    ''' </summary>
    Private Function Get_BD_changesFileName()
        Dim Ligacao As SqlClient.SqlConnection = Nothing
        Dim res As String = String.Empty

        Dim conn As String = My.Settings.BrirobexConnectionString

        Try
            Ligacao = New SqlClient.SqlConnection(conn)

            Dim ValidaUtilizador As New SqlClient.SqlCommand

            ValidaUtilizador.CommandType = CommandType.Text
            ValidaUtilizador.CommandText = "SELECT BD_changesFileName FROM CONFIGURACOES"

            ValidaUtilizador.Connection = Ligacao
            Ligacao.Open()

            ' CStr of a DBNull column value throws, so a NULL setting also ends in the Catch and
            ' returns the empty string.
            res = CStr(ValidaUtilizador.ExecuteScalar())

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar ficheiro de alterações no servidor de actualizações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Ligacao.Close()
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Same pattern as Get_BD_changesFileName, for the BD_updateUserName column: it opens its own
    ''' connection from the application settings and returns the scalar as text, or the empty string
    ''' after a warning. It is declared without As, so callers receive an Object.
    ''' </summary>
    Private Function Get_BD_updateUserName()
        Dim Ligacao As SqlClient.SqlConnection = Nothing
        Dim res As String = String.Empty

        Dim conn As String = My.Settings.BrirobexConnectionString

        Try
            Ligacao = New SqlClient.SqlConnection(conn)

            Dim ValidaUtilizador As New SqlClient.SqlCommand

            ValidaUtilizador.CommandType = CommandType.Text
            ValidaUtilizador.CommandText = "SELECT BD_updateUserName FROM CONFIGURACOES"

            ValidaUtilizador.Connection = Ligacao
            Ligacao.Open()

            res = CStr(ValidaUtilizador.ExecuteScalar())

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar utilizador do servidor de actualizações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Ligacao.Close()
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Same pattern again for the BD_updatePassword column, with its own warning text.
    ''' </summary>
    Private Function Get_BD_updatePassword()
        Dim Ligacao As SqlClient.SqlConnection = Nothing
        Dim res As String = String.Empty

        Dim conn As String = My.Settings.BrirobexConnectionString

        Try
            Ligacao = New SqlClient.SqlConnection(conn)

            Dim ValidaUtilizador As New SqlClient.SqlCommand

            ValidaUtilizador.CommandType = CommandType.Text
            ValidaUtilizador.CommandText = "SELECT BD_updatePassword FROM CONFIGURACOES"

            ValidaUtilizador.Connection = Ligacao
            Ligacao.Open()

            res = CStr(ValidaUtilizador.ExecuteScalar())

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar password do servidor de actualizações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Ligacao.Close()
        End Try

        Return res
    End Function


    ''' <summary>
    ''' Returns silently when the host does not answer the ping. Any exception from the ping, the
    ''' download or the parsing is logged and reported in one message box.
    ''' </summary>
    Public Sub CheckUpdate()
        ' These three names are set before any network work, so they hold the local install path
        ' even when the check exits early.
        appFullName = Application.StartupPath.ToString + "\" + "Brirobex Industry.EXE"
        appDirectory = Application.StartupPath.ToString + "\"
        appName = "Brirobex Industry"

        Try
            If Not My.Computer.Network.Ping(updateServer) Then
                Exit Sub
            End If

            Dim T As Net.NetworkCredential
            T = New Net.NetworkCredential

            T.UserName = updateUserName
            T.Password = updatePassword

            MyWebClient.Credentials = T

            ' The reply holds fields separated by '|', and the first field is compared with the
            ' running build string.
            txtInfo = MyWebClient.DownloadString(updateFileName.ToString)

            txtInfoArray = txtInfo.Split("|"c)

            ' A reply with no '|' gives a one-element array, and a reply starting with the fixed
            ' build marker is also treated as the old format. In either case the v2 copy is
            ' fetched, so a path ending in /UPDATES/x.txt becomes /UPDATES/v2/x.txt. If the path
            ' has no /UPDATES/ segment, Replace leaves it unchanged and the same file is read
            ' again.
            If txtInfo.StartsWith("build: 12.09.2016-15.00") Or txtInfoArray.Length = 1 Then
                'neste caso o ficheiro de update na URL indicada ainda esta em versao texto simples,
                'pelo que se carrega o ficheiro de update com estrutura detalhada (v2)
                Dim updateFileName_Vs2 As String = updateFileName.Replace("/UPDATES/", "/UPDATES/v2/")
                txtInfo = MyWebClient.DownloadString(updateFileName_Vs2)
                txtInfoArray = txtInfo.Split("|"c)
            End If

            ' Binary StrComp is ordinal and case-sensitive, and any non-zero result counts, so a
            ' label of "b2" against a server field of "b1" offers the update just as "b1" against
            ' "b2" does.
            If StrComp(lblBuild.Text, txtInfoArray(0).ToString, CompareMethod.Binary) <> 0 Then

                If BrirobexComponents.MessageBox.Show("Existe uma nova actualização do programa." + vbCrLf + vbCrLf + "Deseja efectuar a actualização agora ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> System.Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
                Application.DoEvents()

                ' The current user's ON_USERS row is deleted and the table saved to the database
                ' before the updater is launched and killprocess is called.
                ON_USERSTableAdapter.DeleteUser(lblUser.Text)
                ON_USERSTableAdapter.Update(BrirobexDataSet.ON_USERS)

                Application.DoEvents()

                Try
                    ' A failed launch only shows a warning; the method does not stop here.
                    Process.Start(Application.StartupPath + "\" + "BrirobexUpdater.exe")
                Catch ex As Exception
                    BrirobexComponents.MessageBox.Show("Erro ao procurar actualizações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try

                killprocess("Brirobex Industry.exe")
            End If
        Catch U As Exception
            ' The outer handler logs through LogException and titles its box with msgboxTitle,
            ' unlike the inner messages, which use Application.ProductName.
            LogException(U)
            System.Windows.Forms.MessageBox.Show("Erro ao verificar existencia de actualizações", msgboxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub ButtonItem92_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem92.Click
        ' Each handler logs the click here, and AddChildForm logs again when it creates a new
        ' window, so a click that opens a form is written twice.
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem92.Text)
        ' TipoDocumento is assigned before AddChildForm, so it already holds "6" while a new
        ' Documentos is constructed and shown. It is also reassigned when an existing window is
        ' only reactivated.
        TipoDocumento = "6"
        ' The group key is the button's text plus its hash code, so each button keeps its own
        ' Documentos window. Clicking the same button again reactivates that window, while
        ' ButtonItem40 and ButtonItem96 open separate ones.
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)
    End Sub

    Private Sub ButtonItem95_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem95.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem95.Text)
        ' No group is given, so any open ResTaloesDeposito is reused.
        AddChildForm(Of ResTaloesDeposito)(sender)
    End Sub


    Private Sub ButtonX26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX26.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonX26.Text)
        AddChildForm(Of ComunicaStocksOLD)(sender)
    End Sub

    Private Sub ButtonItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem39.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem39.Text)
        AddChildForm(Of EntradaStocks)(sender)
    End Sub

    Private Sub ButtonItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem40.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem40.Text)
        TipoDocumento = "33"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)
    End Sub

    Private Sub ButtonItem96_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem96.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem96.Text)
        TipoDocumento = "34"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)
    End Sub

    Private Sub ButtonItem97_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem97.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem97.Text)
        AddChildForm(Of DocumentosSEPA)(sender)
    End Sub


    Private Sub ButtonItem98_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem98.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem98.Text)
        ' The counter rises on every click, even when AddChildForm only reactivates an existing
        ' Vendas_Por_Cliente.
        m_ChildFormNumber += 1
        AddChildForm(Of Vendas_Por_Cliente)(sender)
    End Sub

    Structure Linhas_Lote
        Dim Med_X As Integer
        Dim Med_Y As Integer
        Dim Quantidade As Integer
    End Structure

    Private Sub lblBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBuild.Click

    End Sub

    ''' <summary>
    ''' With isSingleton, Application.OpenForms is scanned in order, and the first instance of F or
    ''' a subclass is activated and returned without logging. When singletonGroup is given, only a
    ''' form whose Tag equals it matches. Otherwise a new F is built with its parameterless
    ''' constructor, tagged, logged, parented to this form and shown.
    ''' </summary>
    Function AddChildForm(Of F As {Form, New})(ByVal caller As Object, Optional ByVal isSingleton As Boolean = True, Optional ByVal singletonGroup As String = Nothing) As F
        ' IIf evaluates both branches. A component is named by its ToString, and any other caller
        ' is converted to String as it is, so a string caller is logged verbatim.
        Dim Nome_do_componente As String = IIf(TypeOf caller Is Component, caller.ToString, caller)

        If isSingleton Then
            For Each tFrm As Form In Application.OpenForms()
                If TypeOf tFrm Is F Then
                    ' if the form has no singleton group name we'll return the first form we find
                    If IsNothing(singletonGroup) Then
                        tFrm.Activate()
                        Return DirectCast(tFrm, F)
                    Else
                        'otherwise we'll check for the singleton group name.
                        If tFrm.Tag = singletonGroup Then
                            tFrm.Activate()
                            Return DirectCast(tFrm, F)
                        End If
                    End If
                End If
            Next
        End If

        ' only create a new form if not singleton or one was not found above
        Dim newChild As New F

        ' Later singleton searches match on this Tag, so only grouped windows receive one.
        If IsNothing(singletonGroup) = False Then newChild.Tag = singletonGroup

        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & Nome_do_componente)

        newChild.MdiParent = Me
        newChild.Show()

        ' return newly created form
        Return newChild

    End Function

    ''' <summary>
    ''' Works like AddChildForm for a type known only at run time, passing args to whichever
    ''' constructor Activator.CreateInstance matches. The search uses exact type equality, so a
    ''' subclass of formType is not reused. Args that match no constructor make CreateInstance
    ''' throw, and a type that is not a Form fails the DirectCast.
    ''' </summary>
    Function AddChildFormArgs(ByVal formType As Type, ByVal caller As Object, ByVal args() As Object, Optional ByVal isSingleton As Boolean = True, Optional ByVal singletonGroup As String = Nothing) As Form
        Dim Nome_do_componente As String = IIf(TypeOf caller Is Component, caller.ToString, caller)

        If isSingleton Then
            For Each tFrm As Form In Application.OpenForms()
                If tFrm.GetType Is formType Then
                    If IsNothing(singletonGroup) Then
                        tFrm.Activate()
                        Return tFrm
                    Else
                        If tFrm.Tag = singletonGroup Then
                            tFrm.Activate()
                            Return tFrm
                        End If
                    End If
                End If
            Next
        End If

        Dim newChild As Form = DirectCast(Activator.CreateInstance(formType, args), Form)

        If Not IsNothing(singletonGroup) Then newChild.Tag = singletonGroup

        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & Nome_do_componente)

        newChild.MdiParent = Me
        newChild.Show()

        Return newChild

    End Function


End Class
