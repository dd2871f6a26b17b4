Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNwisInst
   '//XSD Beginning Type: CensorCodeEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum CensorCodeEnum

		''' <summary>
		''' This type is separate from the same-named enums in the other Download namespaces, so
		''' moving a value between them needs a cast.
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
