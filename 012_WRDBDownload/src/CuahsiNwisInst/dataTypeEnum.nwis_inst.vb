Imports System.Xml
Imports System.Xml.Serialization
Namespace CuahsiNwisInst
   '//XSD Beginning Type: dataTypeEnum 

   <System.SerializableAttribute(), _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
   Public Enum dataTypeEnum
      ''' <summary>
      ''' Members carry no explicit numbers, so each value is its position from zero: Continuous is
      ''' 0 and Categorical is 8.
      ''' </summary>
      Continuous
      Instantaneous
      Cumulative
      Incremental
      Average
      Maximum
      Minimum

      <Xml.Serialization.XmlEnumAttribute("Constant Over Interval")> _
      ConstantOverInterval
      Categorical

      ''' <summary>
      ''' This XML text ends with a space and matches only input that has that trailing space. The
      ''' text without it maps to BestEasySystematicEstimator1.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("Best Easy Systematic Estimator ")> _
      BestEasySystematicEstimator

      '//unknown included to store null value if not valid
      Unknown
      Variance
      Median
      Mode

      ''' <summary>
      ''' The attribute text decides the match, so renaming this member does not change what it
      ''' reads.
      ''' </summary>
      <Xml.Serialization.XmlEnumAttribute("Best Easy Systematic Estimator")> _
      BestEasySystematicEstimator1

      <Xml.Serialization.XmlEnumAttribute("Standard Deviation")> _
      StandardDeviation
      Skewness

      <Xml.Serialization.XmlEnumAttribute("Equivalent Mean")> _
      EquivalentMean
      Sporadic

      <Xml.Serialization.XmlEnumAttribute("Unknown")> _
      Unknown1

     End Enum


     '//Valid Values:
     '//    Continuous
     '//    Instantaneous
     '//    Cumulative
     '//    Incremental
     '//    Average
     '//    Maximum
     '//    Minimum
     '//    Constant Over Interval
     '//    Categorical
     '//    Best Easy Systematic Estimator 
     '//    Unknown
     '//    Variance
     '//    Median
     '//    Mode
     '//    Best Easy Systematic Estimator
     '//    Standard Deviation
     '//    Skewness
     '//    Equivalent Mean
     '//    Sporadic
     '//    Unknown


   '//XSD Ending Type: dataTypeEnum 


End Namespace
