Imports System.Xml.Serialization

''' <summary>
''' Holds the fixed key this module saves and reads its settings under.
''' </summary>
Module modExternalData

    'IMPORTANT: KEEP THIS STRING IN SYNC WITH VALUE IN COMMON\MODCORE.VB
    Friend Const REGAPP As String = "EXTDATA"

End Module
