Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNwisInst
   '//XSD Beginning Type: valueTypeEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum valueTypeEnum

      ''' <summary>
      ''' Sample alone needs no attribute. The others hold spaces, so their XML text lives in the
      ''' attribute and must match character for character.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("Field Observation")> _
      FieldObservation
      Sample

      <Xml.Serialization.XmlEnumAttribute("Model Simulation Result")> _
      ModelSimulationResult

      <Xml.Serialization.XmlEnumAttribute("Derived Value")> _
      DerivedValue

      '//unknown included to store null value if not valid
      Unknown

     End Enum


     '//Valid Values:
     '//    Field Observation
     '//    Sample
     '//    Model Simulation Result
     '//    Derived Value
     '//    Unknown


   '//XSD Ending Type: valueTypeEnum 


End Namespace
