' Holds the begin and end of a queried time range as two string elements. Because they are
' Strings, not Dates, whatever text is stored is written unchanged, and no date parsing or
' begin-before-end check happens here.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class QueryInfoTypeCriteriaTimeParam
        
        ''' <summary>
        ''' Stored as free text; a value such as an empty string is written as an empty element,
        ''' while Nothing omits it.
        ''' </summary>
        Private beginDateTimeField As String
        
        Private endDateTimeField As String
        
        Public Property beginDateTime() As String
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        Public Property endDateTime() As String
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
End Namespace
