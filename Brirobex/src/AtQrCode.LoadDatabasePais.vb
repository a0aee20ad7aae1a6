' Looks up the country record for a customer or supplier row inside the AtQrCode class. The caller
' passes a model context and either a ClientesTable or a FornecedoresTable. The function checks
' that the entity has an ID and a country name, then lists PaisesTable rows whose Nome matches
' that name. It returns one matching country, or Nothing with errorMessage explaining the first
' check that failed.
Imports Brirobex.Model
Imports Brirobex.Tracer
Imports Brirobex.Utils
Imports System.EnumCode

Partial Public Class AtQrCode

#Region "Private Methods - Database Related"

    ''' <summary>
    ''' Returns the PaisesTable row, or Nothing with errorMessage set. On success errorMessage is
    ''' left as the caller passed it, so callers should test the return value rather than the
    ''' message.
    ''' </summary>
    Private Function _loadDatabasePais(ByVal modelContext As Brirobex.Model.ModelContext,
                                       ByVal entity As Object,
                                       ByRef errorMessage As String) As Brirobex.Model.PaisesTable
        If IsNothing(modelContext) Then
            errorMessage = "Empty Model Context (PaisesTable)"
            Return Nothing
        End If

        If IsNothing(entity) Then
            errorMessage = "Empty Entity"
            Return Nothing
        End If

        Dim entityCustomer As Brirobex.Model.ClientesTable = Nothing
        Dim entitySupplier As Brirobex.Model.FornecedoresTable = Nothing

        ' Exact type comparison: a subclass of either table, or any other type, matches neither
        ' branch and leaves both locals Nothing, which the Invalid Entity check below catches.
        If entity.GetType() Is GetType(Brirobex.Model.ClientesTable) Then
            entityCustomer = CType(entity, Brirobex.Model.ClientesTable)
            If IsNothing(entityCustomer) Then
                errorMessage = "Empty Customer"
                Return Nothing
            End If
            If IsNothing(entityCustomer.EntityId) Then
                errorMessage = "Empty Customer ID"
                Return Nothing
            ElseIf entityCustomer.EntityId.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Customer ID"
                Return Nothing
            End If
            If IsNothing(entityCustomer.Pais) Then
                errorMessage = "Empty Customer Country"
                Return Nothing
            ElseIf entityCustomer.Pais.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Customer Country"
                Return Nothing
            End If
        ElseIf entity.GetType() Is GetType(Brirobex.Model.FornecedoresTable) Then
            entitySupplier = CType(entity, Brirobex.Model.FornecedoresTable)
            If IsNothing(entitySupplier) Then
                errorMessage = "Empty Supplier"
                Return Nothing
            End If
            If IsNothing(entitySupplier.EntityId) Then
                errorMessage = "Empty Supplier ID"
                Return Nothing
            ElseIf entitySupplier.EntityId.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Supplier ID"
                Return Nothing
            End If
            If IsNothing(entitySupplier.Pais) Then
                errorMessage = "Empty Supplier Country"
                Return Nothing
            ElseIf entitySupplier.Pais.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Supplier Country"
                Return Nothing
            End If
        End If

        ' Reached only when the entity was neither accepted type, for example a String passed as
        ' entity.
        If (IsNothing(entityCustomer) And IsNothing(entitySupplier)) Then
            errorMessage = "Invalid Entity"
            Return Nothing
        End If

        ' Exactly one of the two locals is set at this point, so this takes the country name from
        ' whichever entity was given.
        Dim paisNome As String = If(IsNothing(entityCustomer), entitySupplier.Pais, entityCustomer.Pais)

        Dim paisesEntityContext As New EntityContext(Of PaisesTable)(modelContext, New PaisesTable(modelContext, Nothing, Nothing))

        Dim listCriteria As New Dictionary(Of String, Object)
        ' The country is found by matching its name against Nome, not by an ID, so a name that
        ' differs in any way from the stored Nome finds no row.
        listCriteria.Add("Nome", paisNome)

        Dim paises As Dictionary(Of String, PaisesTable) = paisesEntityContext.List(listCriteria, Nothing)
        If IsNothing(paises) Then
            errorMessage = "Empty Countries List"
            Return Nothing
        ElseIf paises.Count = 0 Then
            errorMessage = "No Countries in Countries List"
            Return Nothing
        End If

        ' If several countries share the name, the last value in the dictionary's enumeration
        ' order is used.
        Dim pais = paises.Values.Last

        ' The found country must have a non-blank EntityId and Abrv, otherwise the lookup fails as
        ' if no country had matched.
        If IsNothing(pais) Then
            errorMessage = "Empty Country"
            Return Nothing
        ElseIf IsNothing(pais.EntityId) Then
            errorMessage = "Empty Country ID"
            Return Nothing
        ElseIf pais.EntityId.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Country ID"
            Return Nothing
        ElseIf IsNothing(pais.Abrv) Then
            errorMessage = "Empty Company Abrv"
            Return Nothing
        ElseIf pais.Abrv.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Company Abrv"
            Return Nothing
        End If

        Return pais

    End Function

#End Region

End Class
