Partial Public Class Produtos

    ''' <summary>
    ''' Shows the product's net impairment (I - RI), net depreciation (D - RD) and damaged stock that
    ''' made the button visible, and offers the impairments screen.
    ''' </summary>
    Private Sub BtnImparidades_Click(sender As Object, e As EventArgs) Handles BtnImparidades.Click
        Dim falhou As Boolean = impIQuant = -1 Or impDQuant = -1 Or impRIQuant = -1 Or impRDQuant = -1 Or dmgQuant = -1
        Dim texto As String = "Artigo " & CodigoTextBox.Text & vbNewLine & vbNewLine
        If falhou Then
            texto &= "Não foi possível obter as imparidades e danificados do artigo." & vbNewLine
        Else
            texto &= "Imparidades: " & (impIQuant - impRIQuant).ToString("N3") & vbNewLine &
                     "Depreciações: " & (impDQuant - impRDQuant).ToString("N3") & vbNewLine &
                     "Danificados: " & dmgQuant.ToString("N3") & vbNewLine
        End If
        If BrirobexComponents.MessageBox.Show(texto & vbNewLine & "Deseja abrir as imparidades?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            Principal.BtnImpairments.RaiseClick()
        End If
    End Sub

    ''' <summary>Inventory type "F" (fixed asset, not stocked) hides the stock fields, as on load.</summary>
    Private Sub ComboBox3_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedValueChanged
        If CStr(ComboBox3.SelectedValue) = "F" Then
            ApplyScreenMode("NoStock")
        Else
            ApplyScreenMode()
        End If
    End Sub

    ''' <summary>
    ''' Price rows: the kind (0 price table, 1 customer price, 2 lowest and 3 highest invoiced) as
    ''' text and colour, and the price as currency.
    ''' </summary>
    Private Sub DgvPrecos_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DgvPrecos.CellFormatting
        If e.RowIndex < 0 OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub
        If DgvPrecos.Columns(e.ColumnIndex) Is DgcPrecosTipo Then
            Select Case CInt(e.Value)
                Case 0 : e.Value = "Tabela de preços"
                Case 1 : e.Value = "Preço de cliente"
                    DgvPrecos.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightYellow
                Case 2 : e.Value = "Faturação mínima"
                    DgvPrecos.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.MistyRose
                Case 3 : e.Value = "Faturação máxima"
                    DgvPrecos.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Honeydew
            End Select
            e.FormattingApplied = True
        ElseIf DgvPrecos.Columns(e.ColumnIndex) Is DgcPrecosPreco AndAlso IsNumeric(e.Value) Then
            e.Value = CDec(e.Value).ToString("C3")
            e.FormattingApplied = True
        End If
    End Sub

End Class
