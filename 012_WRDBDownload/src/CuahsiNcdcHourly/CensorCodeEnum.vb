Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CuahsiNcdcHourly
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Enum CensorCodeEnum
        
        '''<remarks/>
        lt
        
        '''<remarks/>
        gt
        
        '''<remarks/>
        nc
        
        '''<remarks/>
        nd
        
        '''<remarks/>
        pnq
    End Enum
    
End Namespace
