' Holds the criteria of a query: location and variable parameters, a time range, a list of
' parameters and the name of the called method. It is marked as an anonymous type, so it maps to a
' schema type nested inside the criteria element rather than to a standalone named type. The
' method name is the only attribute; everything else is a child element.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class QueryInfoTypeCriteria
        
        Private locationParamField As String
        
        Private variableParamField As String
        
        ''' <summary>
        ''' Nested element holding the begin and end strings; Nothing omits the whole timeParam
        ''' element.
        ''' </summary>
        Private timeParamField As QueryInfoTypeCriteriaTimeParam
        
        ''' <summary>
        ''' Each entry becomes a separate parameter element, in array order.
        ''' </summary>
        Private parameterField() As QueryInfoTypeCriteriaParameter
        
        Private methodCalledField As String
        
        Public Property locationParam() As String
            Get
                Return Me.locationParamField
            End Get
            Set
                Me.locationParamField = value
            End Set
        End Property
        
        Public Property variableParam() As String
            Get
                Return Me.variableParamField
            End Get
            Set
                Me.variableParamField = value
            End Set
        End Property
        
        Public Property timeParam() As QueryInfoTypeCriteriaTimeParam
            Get
                Return Me.timeParamField
            End Get
            Set
                Me.timeParamField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No wrapper element is written, so three entries produce three consecutive parameter
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("parameter")>  _
        Public Property parameter() As QueryInfoTypeCriteriaParameter()
            Get
                Return Me.parameterField
            End Get
            Set
                Me.parameterField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No attribute name is given, so the member name is used exactly as written, capital M
        ''' included. normalizedString is its declared schema type.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property MethodCalled() As String
            Get
                Return Me.methodCalledField
            End Get
            Set
                Me.methodCalledField = value
            End Set
        End Property
    End Class
    
End Namespace
