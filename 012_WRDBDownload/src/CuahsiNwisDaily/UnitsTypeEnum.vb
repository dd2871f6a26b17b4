Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNwisDaily
   '//XSD Beginning Type: unitsTypeEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum UnitsTypeEnum
      ''' <summary>
      ''' There is no Unknown member here, so a units type outside this list makes the whole read
      ''' fail.
      ''' </summary>
      Angle
      Area
      Dimensionless
      Energy

      <Xml.Serialization.XmlEnumAttribute("Energy Flux")> _
      EnergyFlux
      Flow
      Force
      Frequency
      Length
      Light
      Mass
      Permeability
      Power

      ''' <summary>
      ''' A slash cannot appear in an identifier, so the XML text Pressure/Stress is kept in the
      ''' attribute.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("Pressure/Stress")> _
      PressureStress
      Resolution
      Scale
      Temperature
      Time
      Velocity
      Volume

     End Enum


     '//Valid Values:
     '//    Angle
     '//    Area
     '//    Dimensionless
     '//    Energy
     '//    Energy Flux
     '//    Flow
     '//    Force
     '//    Frequency
     '//    Length
     '//    Light
     '//    Mass
     '//    Permeability
     '//    Power
     '//    Pressure/Stress
     '//    Resolution
     '//    Scale
     '//    Temperature
     '//    Time
     '//    Velocity
     '//    Volume


   '//XSD Ending Type: unitsTypeEnum 


End Namespace
