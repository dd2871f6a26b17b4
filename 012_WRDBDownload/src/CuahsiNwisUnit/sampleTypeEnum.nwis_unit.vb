Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNwisUnit
   '//XSD Beginning Type: sampleTypeEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum sampleTypeEnum
      ''' <summary>
      ''' The two-letter codes are matched exactly as written, since no attribute maps them to other
      ''' text.
      ''' </summary>
      FD
      FF
      FL
      LF
      ''' <summary>
      ''' The brackets only escape the identifier, so the member name and its XML text are still GW.
      ''' </summary>
      [GW]    'GW
      PB
      PD
      PE
      PI
      PW
      RE
      SE
      SR
      SS
      SW
      TE
      TI
      TW
      VE
      VI
      VW
      Grab

      '//unknown included to store null value if not valid
      Unknown

      ''' <summary>
      ''' This is the only sample type with a space in its XML text, and so the only one needing an
      ''' attribute.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("No Sample")> _
      NoSample

     End Enum


     '//Valid Values:
     '//    FD
     '//    FF
     '//    FL
     '//    LF
     '//    GW
     '//    PB
     '//    PD
     '//    PE
     '//    PI
     '//    PW
     '//    RE
     '//    SE
     '//    SR
     '//    SS
     '//    SW
     '//    TE
     '//    TI
     '//    TW
     '//    VE
     '//    VI
     '//    VW
     '//    Grab
     '//    Unknown
     '//    No Sample


   '//XSD Ending Type: sampleTypeEnum 


End Namespace
