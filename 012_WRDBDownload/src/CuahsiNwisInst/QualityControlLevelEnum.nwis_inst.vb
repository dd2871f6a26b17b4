Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNwisInst
   '//XSD Beginning Type: qualityControlLevelEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum QualityControlLevelEnum

      ''' <summary>
      ''' Identifiers cannot hold spaces, so each level keeps its XML text in the attribute. Text
      ''' that matches no member, even by casing alone, fails to read.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("Raw data")> _
      Rawdata

      <Xml.Serialization.XmlEnumAttribute("Quality controlled data")> _
      Qualitycontrolleddata

      <Xml.Serialization.XmlEnumAttribute("Derived products")> _
      Derivedproducts

      <Xml.Serialization.XmlEnumAttribute("Interpreted products")> _
      Interpretedproducts

      ''' <summary>
      ''' Members have no explicit values, so inserting one here shifts the number of every member
      ''' after it.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("Knowledge products")> _
      Knowledgeproducts

      '//unknown included to store null value if not valid
      Unknown

     End Enum


     '//Valid Values:
     '//    Raw data
     '//    Quality controlled data
     '//    Derived products
     '//    Interpreted products
     '//    Knowledge products


   '//XSD Ending Type: qualityControlLevelEnum 


End Namespace
