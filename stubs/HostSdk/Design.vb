' Stand-in for the workflow host's SDK, designer side (Laserfiche.Custom.Activities.Design and
' Laserfiche.Workflow.ComponentModel): the base class of a step's proxy, the attributes that
' describe its settings, how settings are stored, published and validated, and the host's own
' publisher and error list.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization
Imports Laserfiche.Connection
Imports Laserfiche.Workflow.ComponentModel

Namespace Laserfiche.Workflow.ComponentModel

    Public Interface IWorkflowProxyPublisher
        Sub AssignToProperty(ByVal proxy As Object, ByVal propertyName As String, ByVal value As Object)
    End Interface

    Public Interface IValidationErrorCollection
        Sub AddError(ByVal message As String)
    End Interface

    ''' <summary>
    ''' The host's publisher: it sets each value on the property of that name of the step it publishes to.
    ''' </summary>
    Public Class ActivityPublisher
        Implements IWorkflowProxyPublisher

        Private ReadOnly activity As Object

        Public Sub New(ByVal activity As Object)
            Me.activity = activity
        End Sub

        Public Sub AssignToProperty(ByVal proxy As Object, ByVal propertyName As String, ByVal value As Object) Implements IWorkflowProxyPublisher.AssignToProperty
            activity.GetType().GetProperty(propertyName).SetValue(activity, value, Nothing)
        End Sub
    End Class

    ''' <summary>
    ''' The host's list of the errors that validation found.
    ''' </summary>
    Public Class ValidationErrorCollection
        Inherits List(Of String)
        Implements IValidationErrorCollection

        Public Sub AddError(ByVal message As String) Implements IValidationErrorCollection.AddError
            Add(message)
        End Sub
    End Class

    ''' <summary>
    ''' Stores each setting as an element of its name that holds the value in XML.
    ''' </summary>
    Public NotInheritable Class PropertySerializer
        Public Shared Sub Serialize(Of T)(ByVal value As T, ByVal writer As XmlWriter, ByVal propertyName As String)
            writer.WriteStartElement(propertyName)
            Call New XmlSerializer(GetType(T)).Serialize(writer, value)
            writer.WriteEndElement()
        End Sub

        Public Shared Function Deserialize(Of T)(ByVal reader As XmlReader, ByVal propertyName As String) As T
            reader.ReadStartElement(propertyName)
            Dim value As T = DirectCast(New XmlSerializer(GetType(T)).Deserialize(reader), T)
            reader.ReadEndElement()
            Return value
        End Function
    End Class
End Namespace

Namespace Laserfiche.Custom.Activities.Design

    Public Class CustomProfileActivityProxy

        <Browsable(False)>
        Public Property ConnectionProfile As ConnectionProfile

        ''' <summary>
        ''' The designer marks the workflow as changed here; nothing in this stand-in listens.
        ''' </summary>
        Protected Sub OnPropertyChanged(ByVal propertyName As String, ByVal oldValue As Object, ByVal newValue As Object)
        End Sub

        ''' <summary>
        ''' The base holds no settings of its own.
        ''' </summary>
        Public Overridable Function GetPropertyNames() As ReadOnlyCollection(Of String)
            Return New List(Of String)().AsReadOnly()
        End Function

        Public Overridable Function GetProperty(ByVal propertyName As String) As Object
            Return Nothing
        End Function

        Public Overridable Function SetProperty(ByVal propertyName As String, ByVal value As Object) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' The step runs against the repository that the proxy's profile points at.
        ''' </summary>
        Public Overridable Sub Publish(ByVal publisher As IWorkflowProxyPublisher)
            publisher.AssignToProperty(Me, "ConnectionProfile", ConnectionProfile)
        End Sub

        Protected Overridable Sub ReadProperties(ByVal reader As XmlReader)
        End Sub

        Protected Overridable Sub WriteProperties(ByVal writer As XmlWriter)
        End Sub

        Protected Overridable Sub ValidateProperty(ByVal propertyName As String, ByVal collection As IValidationErrorCollection)
        End Sub

        ' The host reaches the protected members through these calls.

        Public Sub Read(ByVal reader As XmlReader)
            ReadProperties(reader)
        End Sub

        Public Sub Write(ByVal writer As XmlWriter)
            WriteProperties(writer)
        End Sub

        Public Sub Validate(ByVal collection As IValidationErrorCollection)
            For Each propertyName As String In GetPropertyNames()
                ValidateProperty(propertyName, collection)
            Next
        End Sub
    End Class

    Public Enum CustomTokenType
        [String]
    End Enum

    <AttributeUsage(AttributeTargets.Class)>
    Public Class ActivityTypeAttribute
        Inherits Attribute

        Public ReadOnly Property ActivityType As Type

        Public Sub New(ByVal activityType As Type)
            Me.ActivityType = activityType
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class ActivityImageAttribute
        Inherits Attribute

        Public Sub New(ByVal path As String, ByVal embedded As Boolean)
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class SortIndexAttribute
        Inherits Attribute

        Public ReadOnly Property Index As Integer

        Public Sub New(ByVal index As Integer)
            Me.Index = index
        End Sub
    End Class

    ''' <summary>
    ''' The control that the property pane shows for the setting.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class CustomEditControlAttribute
        Inherits Attribute

        Public ReadOnly Property ControlType As Type

        Public Sub New(ByVal controlType As Type)
            Me.ControlType = controlType
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class CheckboxAttribute
        Inherits Attribute

        Public Sub New(ByVal text As String)
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class AdvertiseTokenAttribute
        Inherits Attribute

        Public Sub New(ByVal tokenName As String)
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class TextboxAttribute
        Inherits Attribute

        Public Property MultilineText As Boolean
        Public Property Type As CustomTokenType
        Public Property MinLength As Integer
        Public Property MaxLength As Integer
        Public Property DefaultValueResolutionAssembly As String
    End Class
End Namespace
