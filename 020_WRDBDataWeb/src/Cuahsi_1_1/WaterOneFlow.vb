Imports System.Web.Services
Imports System.Web.Services.Protocols

Imports System.Web

Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace Cuahsi_1_1

#Region "Delegates"

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSitesCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSitesObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesObjectCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSitesByBoxObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesByBoxObjectCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetValuesCompletedEventHandler(ByVal sender As Object, ByVal e As GetValuesCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetValuesObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetValuesObjectCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetValuesForASiteObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetValuesForASiteObjectCompletedEventArgs)


''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSiteInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteInfoCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSiteInfoMultpleObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteInfoMultpleObjectCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSiteInfoObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteInfoObjectCompletedEventArgs)

#End Region

End Namespace
