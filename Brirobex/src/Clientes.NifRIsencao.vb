' Partial code for the Clientes form that checks a Portuguese NIF and keeps the VAT exemption
' regime (RIsencao) combo box in step with the Clientes table. FormVerificaNIF calls VerificaNIF,
' colours the NIF box by its result and copies the looked-up data only into empty fields. The
' combo items are DataRowViews with Codigo and Mencao_Doc. The Format handler shows each item as
' "code => mention", and RIsencaoCodeFromRIsencaoComboBox parses the code back out of that text
' and confirms it through _modelContext. RIsencaoCodeDatabaseUpdate writes a code to the customer
' row keyed by Codigo_Manual, and RIsencaoCodeDatabaseRead selects the matching combo item.
Imports System.Data.SqlClient
Imports System
Imports System.Math
Imports System.Linq
Imports DevComponents.Schedule.Model

Partial Public Class Clientes
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' The lookup runs only when the selected country is "Portugal", compared without regard to
    ''' case, and always uses "PT". The NIF box colour reports the outcome: orange means not found,
    ''' green means found, red means invalid, and yellow means the check itself failed.
    ''' </summary>
    Private Sub FormVerificaNIF()

        Dim Nome As String = ""
        Dim Morada As String = ""
        Dim CodigoPostal As String = ""
        Dim Localidade As String = ""
        Dim oErro As Exception = Nothing
        Dim Pais As String = "PT"
        Dim vNIF As String = NIFTextBox.Text.Trim

        ' With no country selected the method exits before any colour change.
        If IsNothing(PaisComboBox.SelectedValue) Then Exit Sub

        If vNIF.Length = 0 Then
            NIFTextBox.BackColor = System.Drawing.SystemColors.Window
            Exit Sub
        Else
            If String.Compare(PaisComboBox.SelectedValue.ToString.Trim, "Portugal", True) <> 0 Then
                NIFTextBox.BackColor = System.Drawing.SystemColors.Window
                Exit Sub
            Else
                ' The box is made read-only and beige for the duration of the VerificaNIF call,
                ' and is re-enabled straight after it whatever the result.
                NIFTextBox.ReadOnly = True
                NIFTextBox.BackColor = Color.Beige
                Dim intNif As Integer = VerificaNIF(Pais, vNIF, Nome, Morada, CodigoPostal, Localidade, oErro)
                NIFTextBox.ReadOnly = False
                If intNif = 0 Then
                    NIFTextBox.BackColor = Color.Orange
                    BrirobexComponents.MessageBox.Show("NIF não encontrado na base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                If intNif = 1 Then
                    ' Only blank fields receive the looked-up values, so anything the user already
                    ' typed is kept.
                    NIFTextBox.BackColor = Color.LightGreen
                    'Nome
                    If Nome_ClienteTextBox.Text.Trim.Length = 0 Then
                        Nome_ClienteTextBox.Text = Nome
                    End If
                    If Nome_FirmaTextBox.Text.Trim.Length = 0 Then
                        Nome_FirmaTextBox.Text = Nome
                    End If
                    'Morada
                    Cod_PostalMaskedTextBox.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                    ' The mask format is switched first so that an unfilled postal code reads as
                    ' length 0 and not as its literal characters. It is restored to
                    ' IncludeLiterals before leaving.
                    If MoradaTextBox.Text.Trim.Length = 0 Or
                       Cod_PostalMaskedTextBox.Text.Trim.Length = 0 Or
                       LocalidadeTextBox.Text.Trim.Length = 0 Then
                        If MoradaTextBox.Text.Trim.Length = 0 Then
                            MoradaTextBox.Text = Morada
                        End If
                        ' Postal code and locality are written as a pair, and only when the lookup
                        ' returned both. For example, if the user entered a postal code but left
                        ' the locality blank, both are replaced by the looked-up pair.
                        If (Cod_PostalMaskedTextBox.Text.Trim.Length = 0 Or
                                  LocalidadeTextBox.Text.Trim.Length = 0) AndAlso
                                  (CodigoPostal.Length > 0 And Localidade.Length > 0) Then
                            Cod_PostalMaskedTextBox.Text = CodigoPostal
                            LocalidadeTextBox.Text = Localidade
                        End If
                    End If
                    Cod_PostalMaskedTextBox.TextMaskFormat = MaskFormat.IncludeLiterals
                    Exit Sub
                End If
                If intNif = -1 Then
                    NIFTextBox.BackColor = Color.Red
                    BrirobexComponents.MessageBox.Show("NIF Inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' Any other result code ends here, and the lookup's error text is shown.
                NIFTextBox.BackColor = Color.Yellow
                BrirobexComponents.MessageBox.Show("Erro ao Validar NIF!" & vbNewLine &
                                     "O NIF não pode ser verificado." & vbNewLine &
                                     oErro.ToString, Application.ProductName, MessageBoxButtons.OK,
                                     MessageBoxIcon.Error)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Each row is shown as its code, " =&gt; " and its mention. For example, Codigo "M10" with
    ''' Mencao_Doc "texto" displays as "M10 =&gt; texto". The M17 row keeps the default display.
    ''' </summary>
    Private Sub RIsencaoComboBox_Format(sender As Object, e As System.Windows.Forms.ListControlConvertEventArgs) Handles RIsencaoComboBox.Format

        Dim dr As DataRow = DirectCast(e.ListItem, DataRowView).Row
        If dr.Item("Codigo").Equals("M17") Then Exit Sub
        e.Value = dr.Item("Codigo") & " => " & dr.Item("Mencao_Doc")

    End Sub

    ''' <summary>
    ''' Returns the exemption code only when it can be read from the combo text and Isencoes_Iva
    ''' holds a row with that code whose Mencao_Doc equals the combo's SelectedValue once both are
    ''' trimmed. Otherwise it returns Nothing.
    ''' </summary>
    Public Function RIsencaoCodeFromRIsencaoComboBox() As String

        Dim _rIsencaoCode As String = Nothing
        Dim _rIsencaoCodeChecked As String = Nothing

        If IsNothing(RIsencaoComboBox.SelectedValue) = False Then
            'The Nothing value for RIsencaoComboBox is " " !!!
            If RIsencaoComboBox.SelectedValue.ToString = " " Then
                ' M17 still goes through the database check below, so it passes only if its
                ' Mencao_Doc trims to blank.
                _rIsencaoCode = "M17"
            Else
                If RIsencaoComboBox.Text.IndexOf("=>") > 1 Then
                    ' Text such as "M10 => texto" splits on '=' into "M10 " and "> texto". A
                    ' mention that contains its own '=' gives more than two parts and no code. The
                    ' code must also be at least two characters before "=>" and no longer than
                    ' four once trimmed.
                    Dim vOut() As String = RIsencaoComboBox.Text.Split("="c)
                    If vOut.Length = 2 AndAlso vOut(0).Trim.Length <= 4 Then
                        _rIsencaoCode = vOut(0).Trim
                    End If
                End If
            End If
        End If

        If IsNothing(_rIsencaoCode) = False AndAlso _rIsencaoCode.Trim.Length > 0 Then

            'check RIsencao already exists for _rIsencao
            Dim sqlString As String = "SELECT TOP 1 Mencao_Doc FROM Isencoes_Iva WHERE Codigo = @Codigo"

            Dim sqlParameterDictionary As New Dictionary(Of SqlClient.SqlParameter, Object)
            sqlParameterDictionary.Add(New SqlClient.SqlParameter("@Codigo", SqlDbType.VarChar, 4), _rIsencaoCode)

            Dim success As Boolean = False
            ' success reports whether the query ran. A missing row leaves scalarObj as Nothing,
            ' which also fails the check.
            Dim scalarObj As Object = _modelContext.ExecuteScalar(sqlString, sqlParameterDictionary, success)

            If success AndAlso
               IsNothing(scalarObj) = False AndAlso
               RIsencaoComboBox.SelectedValue.ToString.Trim.Equals(scalarObj.ToString.Trim) Then

                _rIsencaoCodeChecked = _rIsencaoCode

            End If

        End If

        ' A Nothing or blank result is returned as Nothing, so callers never receive an empty
        ' code.
        If IsNothing(_rIsencaoCodeChecked) Then
            RIsencaoCodeFromRIsencaoComboBox = Nothing
        ElseIf _rIsencaoCodeChecked.Trim.Length = 0 Then
            RIsencaoCodeFromRIsencaoComboBox = Nothing
        Else
            RIsencaoCodeFromRIsencaoComboBox = _rIsencaoCodeChecked.Trim
        End If


    End Function

    ''' <summary>
    ''' A number from 1 to 999999999 in Codigo_ManualTextBox, at most 10 characters long, replaces
    ''' the codigoManual argument. For example, "00123" passes because CLng gives 123, and it is
    ''' then used as the text "00123". Returns True only when exactly one row is updated.
    ''' </summary>
    Public Function RIsencaoCodeDatabaseUpdate(Optional ByVal codigoManual As String = Nothing, Optional ByVal rIsencaoCode As String = Nothing) As Boolean

        If Me.Codigo_ManualTextBox.Text.Trim.Length > 0 And
           Me.Codigo_ManualTextBox.Text.Trim.Length <= 10 AndAlso
           IsNumeric(Me.Codigo_ManualTextBox.Text.Trim) AndAlso
           (CLng(Me.Codigo_ManualTextBox.Text.Trim) > 0 And
           CLng(Me.Codigo_ManualTextBox.Text.Trim) <= 999999999) Then
            codigoManual = Me.Codigo_ManualTextBox.Text.Trim
        End If

        ' Without a numeric key no query is sent.
        If IsNumeric(codigoManual) = False Then Return False

        Dim sqlString As String = "UPDATE Clientes SET RIsencaoCode = @rIsencaoCode WHERE Codigo_Manual = @Codigo_Manual"

        Dim sqlParameterDictionary As New Dictionary(Of SqlClient.SqlParameter, Object)
        sqlParameterDictionary.Add(New SqlClient.SqlParameter("@rIsencaoCode", SqlDbType.VarChar, 4), rIsencaoCode)
        sqlParameterDictionary.Add(New SqlClient.SqlParameter("@Codigo_Manual", SqlDbType.VarChar, 10), codigoManual)

        Dim success As Boolean = False
        Dim rowsAffected As Int64 = _modelContext.ExecuteNonQuery(sqlString, sqlParameterDictionary, success)

        ' A key matching no row, or more than one row, gives False even if the statement ran.
        If success And rowsAffected = 1 Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' The query rebuilds the same "code =&gt; mention" text that the Format handler produces, from
    ''' the customer's RIsencaoCode and RIsencao. A customer with both columns null yields " =&gt;
    ''' ", which matches no item.
    ''' </summary>
    Public Function RIsencaoCodeDatabaseRead(Optional ByVal codigoManual As String = Nothing) As Boolean

        Dim sqlString As String = "SELECT TOP 1 ISNULL(RIsencaoCode, '') + ' => ' + ISNULL(RIsencao, ' ') FROM Clientes WHERE Codigo_Manual = @Codigo_Manual"

        Dim sqlParameterDictionary As New Dictionary(Of SqlClient.SqlParameter, Object)
        sqlParameterDictionary.Add(New SqlClient.SqlParameter("@Codigo_Manual", SqlDbType.VarChar, 10), codigoManual)

        Dim success As Boolean = False
        Dim cliRIsencao As Object = _modelContext.ExecuteScalar(sqlString, sqlParameterDictionary, success)

        ' On a query failure the combo box is left untouched.
        If success = False Then
            BrirobexComponents.MessageBox.Show("Erro ao ler código de Regime de Isenção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim selectedItemFound As Boolean = False

        'cliRIsencao can be " " or a code of the lookup(code) portion of the ComboBox
        ' always update the RIsencaoComboBox.SelectedItem based on that code

        'search for matching code
        If NewCliente Then 'set default code M17
            ' A new customer ignores the database value and gets the M17 row.
            For Each rowView As Object In RIsencaoComboBox.Items
                If DirectCast(rowView, System.Data.DataRowView).Item("Codigo") = "M17" Then
                    'found it!
                    RIsencaoComboBox.SelectedItem = rowView  'both SelectedItem and SelectedValue can be used for DataRowView
                    selectedItemFound = True
                    Exit For
                End If
            Next

        Else                              'read the database result
            For Each rowView As Object In RIsencaoComboBox.Items
                Dim drv As DataRowView = DirectCast(rowView, System.Data.DataRowView)
                Dim scalarString = drv.Item("Codigo") & " => " & drv.Item("Mencao_Doc")
                ' The match is exact: it is case-sensitive and untrimmed, so any extra space in
                ' either mention prevents the selection.
                If cliRIsencao.ToString.Equals(scalarString) Then
                    'found it!
                    RIsencaoComboBox.SelectedItem = rowView  'both SelectedItem and SelectedValue can be used for DataRowView
                    selectedItemFound = True
                    Exit For
                End If
            Next
        End If

        ' False means no item matched, and the combo keeps its previous selection.
        Return selectedItemFound

    End Function

End Class
