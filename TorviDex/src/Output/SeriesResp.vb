Imports System.Xml.Serialization

Namespace Output
    ''' <summary>
    ''' Response envelope from the series service, pairing a result block with the SeriesInfo
    ''' records read from the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://at.gov.pt/")>  _
    Public Class SeriesResp
        
        Private infoResultOperField As OperationResultInfo
        
        Private infoSerieField() As SeriesInfo
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property infoResultOper() As OperationResultInfo
            Get
                Return Me.infoResultOperField
            End Get
            Set
                Me.infoResultOperField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement on an array maps each SeriesInfo to its own repeated infoSerie element, with
        ''' no wrapping container element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property infoSerie() As SeriesInfo()
            Get
                Return Me.infoSerieField
            End Get
            Set
                Me.infoSerieField = value
            End Set
        End Property
    End Class
    
End Namespace
