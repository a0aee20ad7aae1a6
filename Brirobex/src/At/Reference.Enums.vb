Imports System.Xml.Serialization

Namespace At

    ''' <summary>Status of a transport document, as the tax authority's schema spells it.</summary>
    <XmlType([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")>
    Public Enum MovementStatus
        N
        T
        A
        F
        R
    End Enum

    ''' <summary>Type of transport document: GR remessa, GT transporte, GA activos, GC consignação, GD devolução.</summary>
    <XmlType([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")>
    Public Enum MovementType
        GR
        GT
        GA
        GC
        GD
    End Enum

    ''' <summary>Which element carries the entity's tax number in a transport document.</summary>
    <XmlType([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/", IncludeInSchema:=False)>
    Public Enum ItemChoiceType
        CustomerTaxID
        SupplierTaxID
    End Enum

End Namespace
