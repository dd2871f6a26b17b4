' Top-level response for a site information request: one queryInfo element describing the query,
' followed by one site element for each SiteInfoResponseTypeSite entry in the array.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class SiteInfoResponseType
        
        Private queryInfoField As QueryInfoType
        
        ''' <summary>
        ''' Nothing or an empty array writes no site elements; each entry becomes its own site
        ''' element with no wrapper.
        ''' </summary>
        Private siteField() As SiteInfoResponseTypeSite
        
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set
                Me.queryInfoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("site")>  _
        Public Property site() As SiteInfoResponseTypeSite()
            Get
                Return Me.siteField
            End Get
            Set
                Me.siteField = value
            End Set
        End Property
    End Class
    
End Namespace
