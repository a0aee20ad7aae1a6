' Carries the result code and message returned by a service operation as a plain class that
' XmlSerializer maps to and from XML elements in the namespace set on the type. Both properties
' are simple get and set wrappers over private fields.
Imports System.Xml.Serialization

Namespace Output

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://at.gov.pt/")> _
    Public Class OperationResultInfo

        Private _codResultOper As String

        Private _msgResultOper As String

        ''' <summary>
        ''' Held as a String, yet serialized with the XML Schema type integer named in the
        ''' attribute; Unqualified means the element is written without a namespace qualifier.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
        Public Property codResultOper() As String
            Get
                Return Me._codResultOper
            End Get
            Set(ByVal value As String)
                Me._codResultOper = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property msgResultOper() As String
            Get
                Return Me._msgResultOper
            End Get
            Set(ByVal value As String)
                Me._msgResultOper = value
            End Set
        End Property

    End Class

End Namespace
