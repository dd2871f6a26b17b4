Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNwisDaily
   '//XSD Beginning Type: CensorCodeEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum CensorCodeEnum

		''' <summary>
		''' Members with no XmlEnum attribute are read and written under their own names, so the
		''' casing in the XML must match exactly.
		''' </summary>
		lt

		gt

		nc

		nd

		pnq

     End Enum


     '//Valid Values:
     '//    lt
     '//    gt
     '//    nc
     '//    nd
     '//    pnq


   '//XSD Ending Type: CensorCodeEnum 


End Namespace
