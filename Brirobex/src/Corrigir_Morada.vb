' Loads a document's shipping address and tax number from DOCUMENTO_CB into six text boxes when
' the form opens. On the button click it writes the edited values back to both DOCUMENTO_CB and
' DOCFINAL_CB. The document code passed to the constructor is the key: every query and both
' updates filter on CODIGO with it. Each read opens and closes its own connection and turns a
' failed query into an empty string without telling the user. The save reports its errors and
' keeps the form open, and otherwise closes the form.
Imports System.Data.SqlClient

Public Class Corrigir_Morada

    Private CodigoDocumento As String

    Public Sub New(ByVal CodDocumento As String)
        Me.CodigoDocumento = CodDocumento
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Private Sub Corrigir_Morada_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Six separate round trips, one per column, each on a fresh connection. The Concelho box
        ' is filled from the Cidade column and SetDadosEnvio writes it back to Cidade, so the two
        ' places must stay paired.
        txtMorada.Text = GetMoradaCliente(CodigoDocumento)
        txtLocalidade.Text = GetLocalidadeCliente(CodigoDocumento)
        txtCodPostal.Text = GetCodPostalCliente(CodigoDocumento)
        txtConcelho.Text = GetCidadeCliente(CodigoDocumento)
        txtPais.Text = GetPaisCliente(CodigoDocumento)
        txtNIF.Text = GetNIFCliente(CodigoDocumento)
    End Sub

    ''' <summary>
    ''' Reads one column for one document. With no return type declared the result is an Object.
    ''' ExecuteScalar gives Nothing when no row matches, which leaves the text box empty. A NULL
    ''' column fails the conversion to String, lands in the Catch and gives an empty string.
    ''' </summary>
    Private Function GetMoradaCliente(ByVal CodDoc As String)
        ' get connection
        Dim myConnection As SqlConnection = Nothing

        Dim aStr As String = String.Empty
        Dim ConnStr As String = My.Settings.BrirobexConnectionString

        Try
            myConnection = New SqlConnection(ConnStr)

            Dim myCommand As New SqlCommand

            With myCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT Morada FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", CodDoc)
                .Connection = myConnection
            End With

            myConnection.Open()

            ' ExecuteScalar returns the first column of the first row, so if several rows share
            ' the code only the first row's value is shown.
            aStr = myCommand.ExecuteScalar

        Catch ex As Exception
            aStr = ""
        Finally
            myConnection.Close()
        End Try

        Return aStr
    End Function

    ''' <summary>
    ''' Updates only the Morada column from txtMorada. An UPDATE returns no result set, so
    ''' ExecuteScalar gives Nothing here rather than a row count, and errors are swallowed without a
    ''' message, unlike SetDadosEnvio.
    ''' </summary>
    Private Function SetMoradaCliente1(ByVal CodDoc As String)
        ' get connection
        Dim myConnection As SqlConnection = Nothing

        Dim aStr As String = String.Empty
        Dim ConnStr As String = My.Settings.BrirobexConnectionString

        Try
            myConnection = New SqlConnection(ConnStr)

            Dim myCommand As New SqlCommand

            With myCommand
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET Morada = @Morada WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Morada", txtMorada.Text)
                .Parameters.AddWithValue("@Codigo", CodDoc)
                .Connection = myConnection
            End With

            myConnection.Open()

            aStr = myCommand.ExecuteScalar

        Catch ex As Exception
            aStr = ""
        Finally
            myConnection.Close()
        End Try

        Return aStr
    End Function

    ''' <summary>
    ''' Same single-column read as GetMoradaCliente, for Localidade, with the same empty-string
    ''' result on any failure.
    ''' </summary>
    Private Function GetLocalidadeCliente(ByVal CodDoc As String)
        ' get connection
        Dim myConnection As SqlConnection = Nothing

        Dim aStr As String = String.Empty
        Dim ConnStr As String = My.Settings.BrirobexConnectionString

        Try
            myConnection = New SqlConnection(ConnStr)

            Dim myCommand As New SqlCommand

            With myCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT Localidade FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", CodDoc)
                .Connection = myConnection
            End With

            myConnection.Open()

            aStr = myCommand.ExecuteScalar

        Catch ex As Exception
            aStr = ""
        Finally
            myConnection.Close()
        End Try

        Return aStr
    End Function

    Private Function GetCodPostalCliente(ByVal CodDoc As String)
        ' get connection
        Dim myConnection As SqlConnection = Nothing

        Dim aStr As String = String.Empty
        Dim ConnStr As String = My.Settings.BrirobexConnectionString

        Try
            myConnection = New SqlConnection(ConnStr)

            Dim myCommand As New SqlCommand

            With myCommand
                .CommandType = CommandType.Text
                ' The column is Cod_Postal, while the save binds it through the parameter
                ' @CodPostal.
                .CommandText = "SELECT Cod_Postal FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", CodDoc)
                .Connection = myConnection
            End With

            myConnection.Open()

            aStr = myCommand.ExecuteScalar

        Catch ex As Exception
            aStr = ""
        Finally
            myConnection.Close()
        End Try

        Return aStr
    End Function

    ''' <summary>
    ''' Reads the Cidade column, which Load shows in txtConcelho.
    ''' </summary>
    Private Function GetCidadeCliente(ByVal CodDoc As String)
        ' get connection
        Dim myConnection As SqlConnection = Nothing

        Dim aStr As String = String.Empty
        Dim ConnStr As String = My.Settings.BrirobexConnectionString


        Try
            myConnection = New SqlConnection(ConnStr)

            Dim myCommand As New SqlCommand

            With myCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT Cidade FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", CodDoc)
                .Connection = myConnection
            End With

            myConnection.Open()

            aStr = myCommand.ExecuteScalar

        Catch ex As Exception
            aStr = ""
        Finally
            myConnection.Close()
        End Try

        Return aStr
    End Function

    Private Function GetPaisCliente(ByVal CodDoc As String)
        ' get connection
        Dim myConnection As SqlConnection = Nothing

        Dim aStr As String = String.Empty
        Dim ConnStr As String = My.Settings.BrirobexConnectionString


        Try
            myConnection = New SqlConnection(ConnStr)

            Dim myCommand As New SqlCommand

            With myCommand
                .CommandType = CommandType.Text
                ' Same single-column read for Pais.
                .CommandText = "SELECT Pais FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", CodDoc)
                .Connection = myConnection
            End With

            myConnection.Open()

            aStr = myCommand.ExecuteScalar

        Catch ex As Exception
            aStr = ""
        Finally
            myConnection.Close()
        End Try

        Return aStr
    End Function

    Private Function GetNIFCliente(ByVal CodDoc As String)
        ' get connection
        Dim myConnection As SqlConnection = Nothing

        Dim aStr As String = String.Empty
        Dim ConnStr As String = My.Settings.BrirobexConnectionString

        Try
            myConnection = New SqlConnection(ConnStr)

            Dim myCommand As New SqlCommand

            With myCommand
                .CommandType = CommandType.Text
                ' Same single-column read for NIF, written back by the save through @Nif.
                .CommandText = "SELECT NIF FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", CodDoc)
                .Connection = myConnection
            End With

            myConnection.Open()

            aStr = myCommand.ExecuteScalar

        Catch ex As Exception
            aStr = ""
        Finally
            myConnection.Close()
        End Try

        Return aStr
    End Function

    ''' <summary>
    ''' Writes the same six values to DOCUMENTO_CB and then to DOCFINAL_CB. The two statements are
    ''' not in a transaction, so if the second one fails, the first stays committed. An exception is
    ''' shown and gives "". Otherwise the result is the row count of the last statement, as a string.
    ''' </summary>
    Private Function SetDadosEnvio(ByVal CodDoc As String)
        ' get connection
        Dim myConnection As SqlConnection = Nothing
        Dim aStr As String = String.Empty
        Dim ConnStr As String = My.Settings.BrirobexConnectionString

        Try
            myConnection = New SqlConnection(ConnStr)

            Dim myCommand As New SqlCommand

            With myCommand
                .CommandType = CommandType.Text
                ' Seven parameters bound by name. The column-to-box pairing here must match the
                ' one Load uses, Cidade with txtConcelho, or a save would move values between
                ' fields.
                .CommandText = "UPDATE DOCUMENTO_CB SET Morada = @Morada, Localidade = @Localidade, Cod_Postal = @CodPostal, Cidade = @Cidade, Pais = @Pais, Nif = @Nif WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Morada", txtMorada.Text)
                .Parameters.AddWithValue("@Localidade", txtLocalidade.Text)
                .Parameters.AddWithValue("@CodPostal", txtCodPostal.Text)
                .Parameters.AddWithValue("@Cidade", txtConcelho.Text)
                .Parameters.AddWithValue("@Pais", txtPais.Text)
                .Parameters.AddWithValue("@Nif", txtNIF.Text)
                .Parameters.AddWithValue("@Codigo", CodDoc)
                .Connection = myConnection
            End With

            myConnection.Open()

            ' The Integer row count becomes a string here. A code that matches no row gives "0",
            ' which Button1_Click treats as success, so only an exception keeps the dialog open.
            aStr = myCommand.ExecuteNonQuery

            ' The same parameters are reused for the final document
            With myCommand
                .CommandType = CommandType.Text
                ' Only the statement text changes. The connection opened above stays open, and the
                ' text boxes are not read again, so DOCFINAL_CB receives exactly the values just
                ' written to DOCUMENTO_CB.
                .CommandText = "UPDATE DOCFINAL_CB SET Morada = @Morada, Localidade = @Localidade, Cod_Postal = @CodPostal, Cidade = @Cidade, Pais = @Pais, Nif = @Nif WHERE CODIGO = @Codigo"
                .Connection = myConnection
            End With


            ' Runs after both updates are stored. An exception from the re-signing below still
            ' reaches the Catch, so the method returns "" and the dialog stays open even though
            ' both tables already hold the new values.
            aStr = myCommand.ExecuteNonQuery
            ' The final copy's row signature covers the address, so it is signed again, as issuing signs it.
            Model.DocFinalCbTable.SignAgain(ConnStr, CodDoc)

        Catch ex As Exception
            aStr = ""
            ' Unlike the reads, a failed save is reported to the user, with the exception message
            ' added after a line break.
            BrirobexComponents.MessageBox.Show("Erro ao gravar os dados de envio!" & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            myConnection.Close()
        End Try

        Return aStr
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A failed save keeps the dialog open, so the values can be corrected and saved again.
        If SetDadosEnvio(CodigoDocumento) = "" Then Exit Sub
        ' Processes pending window messages before the form closes.
        Application.DoEvents()
        Me.Close()
    End Sub

End Class
