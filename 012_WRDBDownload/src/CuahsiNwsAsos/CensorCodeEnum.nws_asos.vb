Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNwsAsos
   '//XSD Beginning Type: CensorCodeEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum CensorCodeEnum

		''' <summary>
		''' Only three codes are listed here, so any other censor code in the XML fails to read into
		''' this type.
		''' </summary>
		lt

		gt

		nc

     End Enum


     '//Valid Values:
     '//    lt
     '//    gt
     '//    nc


   '//XSD Ending Type: CensorCodeEnum 


End Namespace
