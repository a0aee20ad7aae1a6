' Selects the exemption-regime combo entry saved for a supplier, or a fixed default for a new one.
' RIsencaoCodeDatabaseRead reads one "code => text" string from Fornecedores through
' _modelContext, then walks the combo's DataRowView items to select the match, so the combo must
' be filled first.
Imports Brirobex.Model
Imports Brirobex.ModelView


Imports System.Data.SqlClient


Imports Brirobex.Utilities


Partial Public Class Fornecedores
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Vars"

#End Region

#Region "Methods"

    Public Function RIsencaoCodeDatabaseRead(Optional codigoManual As String = Nothing) As Boolean

        ' The concatenation mirrors the item string built below; code M07 with text Isento yields
        ' "M07 => Isento". A null RIsencao becomes one space, matching no item whose Mencao_Doc is
        ' empty.
        Dim sqlCmd As String = "SELECT TOP 1 ISNULL(RIsencaoCode, '') + ' => ' + ISNULL(RIsencao, ' ') FROM Fornecedores WHERE Codigo_Manual = @Codigo_Manual"

        Dim sqlparameters As New Dictionary(Of SqlParameter, Object)

        sqlparameters.Add(New SqlParameter("@Codigo_Manual", SqlDbType.VarChar, 10), codigoManual)

        Dim executeSucess As Boolean = False

        Dim fornRisencaoText = _modelContext.ExecuteScalar(sqlCmd, sqlparameters, executeSucess)

        If executeSucess = False Then
            'verifiveu um erro na tabela de fornecedores

            BrirobexComponents.MessageBox.Show("Erro ao ler código de Regime de Isenção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ' A read error returns False, as no match does, so only the message box tells them
            ' apart.
            Return False

        End If

        Dim countFound As Boolean = False

        ' On this branch the value read above is not used.
        If NewFornecedor = True Then
            'por defeito quando se abre o formulário no modo novo, seleciona a opção M17 - Outros não especificados: Artº 57º (Não confundir com "outras")
            For Each checkitem As DataRowView In RIsencaoComboBox1.Items
                If checkitem.Item("Codigo") = "M17" Then
                    RIsencaoComboBox1.SelectedItem = checkitem
                    countFound = True
                    Exit For
                End If

            Next

        Else

            For Each checkitem As DataRowView In RIsencaoComboBox1.Items

                If fornRisencaoText.ToString.Equals(checkitem.Item("Codigo") & " => " & checkitem.Item("Mencao_Doc")) Then

                    RIsencaoComboBox1.SelectedItem = checkitem
                    countFound = True
                    Exit For
                End If

            Next

        End If

        ' True only when an item was selected; otherwise the current selection is left unchanged.
        Return countFound
    End Function

#End Region

End Class
