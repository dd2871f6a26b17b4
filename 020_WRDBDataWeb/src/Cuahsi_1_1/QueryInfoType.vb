' Records the query that produced a response: its creation time, URL, structured criteria, any
' notes and an open extension slot. creationTime is a Date guarded by its Specified flag, and
' criteria nests a QueryInfoTypeCriteria element. Notes repeat as sibling note elements with no
' wrapper.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class QueryInfoType
        
        ''' <summary>
        ''' A Date defaults to its minimum value; unless creationTimeSpecified is True no element is
        ''' written, so that default does not appear in output.
        ''' </summary>
        Private creationTimeField As Date
        
        Private creationTimeFieldSpecified As Boolean
        
        Private queryURLField As String
        
        ''' <summary>
        ''' When Nothing, no criteria element is written; otherwise the nested criteria type
        ''' supplies its own elements and the MethodCalled attribute.
        ''' </summary>
        Private criteriaField As QueryInfoTypeCriteria
        
        ''' <summary>
        ''' Each NoteType in the array becomes one note element.
        ''' </summary>
        Private noteField() As NoteType
        
        ''' <summary>
        ''' Typed as Object, so any value the serializer can map may be stored; it is written under
        ''' the extension element name.
        ''' </summary>
        Private extensionField As Object
        
        Public Property creationTime() As Date
            Get
                Return Me.creationTimeField
            End Get
            Set
                Me.creationTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property creationTimeSpecified() As Boolean
            Get
                Return Me.creationTimeFieldSpecified
            End Get
            Set
                Me.creationTimeFieldSpecified = value
            End Set
        End Property
        
        Public Property queryURL() As String
            Get
                Return Me.queryURLField
            End Get
            Set
                Me.queryURLField = value
            End Set
        End Property
        
        Public Property criteria() As QueryInfoTypeCriteria
            Get
                Return Me.criteriaField
            End Get
            Set
                Me.criteriaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
    End Class
    
End Namespace
