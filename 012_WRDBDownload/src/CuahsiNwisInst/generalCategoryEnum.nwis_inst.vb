Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNwisInst
   '//XSD Beginning Type: generalCategoryEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum generalCategoryEnum

      ''' <summary>
      ''' Only Water Quality needs an attribute. The other categories are matched by member name, so
      ''' renaming one changes the XML text it accepts.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("Water Quality")> _
      WaterQuality
      Climate
      Hydrology
      Geology
      Biota

      '//unknown included to store null value if not valid
      Unknown
      Instrumentation

     End Enum


     '//Valid Values:
     '//    Water Quality
     '//    Climate
     '//    Hydrology
     '//    Geology
     '//    Biota
     '//    Unknown
     '//    Instrumentation


   '//XSD Ending Type: generalCategoryEnum 


End Namespace
