Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNcdcHourly
   '//XSD Beginning Type: sampleMediumEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum SampleMediumEnum

      ''' <summary>
      ''' The attribute holds the spaced XML text. Members without one, such as Sediment and Snow,
      ''' are matched under their own names.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("Surface Water")> _
      SurfaceWater

      <Xml.Serialization.XmlEnumAttribute("Ground Water")> _
      GroundWater
      Sediment
      Soil
      Air
      Tissue
      Precipitation

      '//unknown included to store null value if not valid
      Unknown
      Other
      Snow

      ''' <summary>
      ''' New members go at the end so that each existing member keeps its numeric value.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("Not Relevant")> _
      NotRelevant

     End Enum


     '//Valid Values:
     '//    Surface Water
     '//    Ground Water
     '//    Sediment
     '//    Soil
     '//    Air
     '//    Tissue
     '//    Precipitation
     '//    Unknown
     '//    Other
     '//    Snow
     '//    Not Relevant


   '//XSD Ending Type: sampleMediumEnum 


End Namespace
