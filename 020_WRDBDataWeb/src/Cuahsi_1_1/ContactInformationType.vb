' Carries one contact record: a name, a contact type, and any number of email, phone and address
' entries. Each array property is serialized as repeated sibling elements with no wrapping
' element. A string or array left as Nothing produces no element.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class ContactInformationType
        
        Private contactNameField As String
        
        Private typeOfContactField As String
        
        ''' <summary>
        ''' Each entry in the array becomes its own email element, so two addresses give two sibling
        ''' email elements.
        ''' </summary>
        Private emailField() As String
        
        Private phoneField() As String
        
        ''' <summary>
        ''' Declared as Object, so entries are not limited to strings; whatever runtime type is
        ''' stored, each entry is still written under the element name address.
        ''' </summary>
        Private addressField() As Object
        
        Public Property contactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' normalizedString declares the schema type of the element; the property itself stores the
        ''' string exactly as assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property typeOfContact() As String
            Get
                Return Me.typeOfContactField
            End Get
            Set
                Me.typeOfContactField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("email", DataType:="normalizedString")>  _
        Public Property email() As String()
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike email, no DataType is given, so phone entries map to plain string elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("phone")>  _
        Public Property phone() As String()
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("address")>  _
        Public Property address() As Object()
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class
    
End Namespace
