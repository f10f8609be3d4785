' Design-time proxy that exposes the activity's four properties to the Laserfiche workflow
' designer and carries their values between the designer, the saved XML definition and the runtime
' activity. Each property keeps a private backing field and raises OnPropertyChanged with the old
' and new value only when the value actually changes. Every override follows one pattern: it
' handles the four names locally, then defers to the base class for any other name. ReadProperties
' must read the same keys in the same order that WriteProperties writes them. Publish hands each
' value to the runtime class named in the ActivityType attribute, and only ActivityProperties gets
' a real validation check.
Imports Laserfiche.Custom.Activities.Design
Imports System.ComponentModel
Imports System.Xml
Imports Laserfiche.Workflow.ComponentModel
Imports System.Collections.ObjectModel

Namespace RemoveListFieldChoices.RemoveListFieldChoices

''' <summary>
''' These attributes set how the designer shows the activity: its icon, name, description, toolbox
''' category and default property. ActivityType ties this proxy to the runtime class that receives
''' the published values.
''' </summary>
<ActivityImage("C:\Altador\Toolkit\RemoveListFieldChoices\RemoveListFieldChoices.ico", False)> _
<DisplayName("Remove List Field Choices")> _
<Description("Custom workflow activity to remove specified values from a list field.  Version 9.0.5  Copyright 2016 Altador LLC")> _
<Category("Altador Toolkit")> <DefaultProperty("ActivityProperties")> _
<ActivityType(GetType(RemoveListFieldChoicesActivity))>
Public Class RemoveListFieldChoicesActivityProxy
    Inherits CustomProfileActivityProxy

#Region "Public Properties"

#Region "hot spot, auto-generated property, DO NOT MODIFY"

    ''' <summary>
    ''' Each constant is the single key used for lookup in GetProperty and SetProperty, for change
    ''' events, for publishing and for the serializer, so changing one changes the key under which
    ''' that value is stored and read back.
    ''' </summary>
    Protected Const ActivityPropertiesPropertyName As String = "ActivityProperties"
    Protected Const SuccessPropertyName As String = "Success"
    Protected Const ReturnMessagePropertyName As String = "ReturnMessage"
    Protected Const LicenseDialogPropertyName As String = "LicenseDialog"

#End Region

    ''' <summary>
    ''' ActivityProperties holds the options in serialized form and starts as an empty string rather
    ''' than Nothing. ObjectSerializer turns it into an ActivityProperties object only during
    ''' validation and at run time.
    ''' </summary>
    Private _ActivityProperties As Object = String.Empty
    Private _Success As Boolean = False
    Private _ReturnMessage As String = ""
    Private _LicenseDialog As Object = Nothing

    ''' <summary>
    ''' This property is edited through OptionsControl instead of a plain text box.
    ''' </summary>
    <SortIndex(12)> _
    <CustomEditControl(GetType(OptionsControl))> _
    <DisplayName("List Values To Remove")> _
    Public Property ActivityProperties As Object
        Get
            Return _ActivityProperties
        End Get
        Set(ByVal value As Object)
            ' Object.Equals copes with Nothing on either side, so assigning Nothing over Nothing
            ' raises no change event.
            If Not Object.Equals(_ActivityProperties, value) Then
                Dim oldValue As Object = _ActivityProperties
                _ActivityProperties = value
                OnPropertyChanged(ActivityPropertiesPropertyName, oldValue, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Success is hidden from the property grid but advertised as a token. Its real value is set by
    ''' the runtime activity, not by the designer.
    ''' </summary>
    <SortIndex(14)> _
    <Checkbox("Check this box")> _
    <AdvertiseToken("Success")> _
    <DisplayName("Success")> _
    <Browsable(False)> _
    Public Property Success As Boolean
        Get
            Return _Success
        End Get
        Set(ByVal value As Boolean)
            ' Comparing with Boolean.Equals means an assignment that does not flip the value
            ' raises no change event.
            If Not _Success.Equals(value) Then
                Dim oldValue As Boolean = _Success
                _Success = value
                OnPropertyChanged(SuccessPropertyName, oldValue, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReturnMessage is also hidden and advertised as a token. The Textbox attribute limits its
    ''' length to between 1 and 32767 characters.
    ''' </summary>
    <AdvertiseToken("Return Message")> _
    <Textbox(MultilineText:=False, Type:=CustomTokenType.String, MinLength:=1, MaxLength:=32767, DefaultValueResolutionAssembly:=Nothing)> _
    <Browsable(False)> _
    <SortIndex(16)> _
    <DisplayName("Return Message")> _
    Public Property ReturnMessage As String
        Get
            Return _ReturnMessage
        End Get
        Set(ByVal value As String)
            If Not Object.Equals(_ReturnMessage, value) Then
                Dim oldValue As String = _ReturnMessage
                _ReturnMessage = value
                OnPropertyChanged(ReturnMessagePropertyName, oldValue, value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Unlike Success and ReturnMessage, this property stays visible in the grid and is edited
    ''' through LicenseControl.
    ''' </summary>
    <SortIndex(18)> _
    <DisplayName("License Dialog")> _
    <CustomEditControl(GetType(LicenseControl))> _
    Public Property LicenseDialog As Object
        Get
            Return _LicenseDialog
        End Get
        Set(ByVal value As Object)
            If Not Object.Equals(_LicenseDialog, value) Then
                Dim oldValue As Object = _LicenseDialog
                _LicenseDialog = value
                OnPropertyChanged(LicenseDialogPropertyName, oldValue, value)
            End If
        End Set
    End Property

#End Region


#Region "Overrides"


    ''' <summary>
    ''' The base list is copied into a new List so the base collection is left unchanged. The four
    ''' names of this proxy are then appended after the base names.
    ''' </summary>
    Public Overrides Function GetPropertyNames() As ReadOnlyCollection(Of String)

        Dim propertyNames As New List(Of String)(MyBase.GetPropertyNames())
        propertyNames.Add(ActivityPropertiesPropertyName)
        propertyNames.Add(SuccessPropertyName)
        propertyNames.Add(ReturnMessagePropertyName)
        propertyNames.Add(LicenseDialogPropertyName)

        Return propertyNames.AsReadOnly()

    End Function

    ''' <summary>
    ''' Names are compared with =, which is case-sensitive under VB's default binary comparison. Any
    ''' name not listed here falls through to the base class.
    ''' </summary>
    Public Overrides Function GetProperty(ByVal propertyName As String) As Object

        If propertyName = ActivityPropertiesPropertyName Then Return ActivityProperties
        If propertyName = SuccessPropertyName Then Return Success
        If propertyName = ReturnMessagePropertyName Then Return ReturnMessage
        If propertyName = LicenseDialogPropertyName Then Return LicenseDialog
        Return MyBase.GetProperty(propertyName)

    End Function

    ''' <summary>
    ''' Returns True as soon as a name is handled here. The Object value is converted implicitly, so
    ''' a value that cannot convert to Boolean or String throws instead of returning False.
    ''' </summary>
    Public Overrides Function SetProperty(ByVal propertyName As String, ByVal value As Object) As Boolean

        If propertyName = ActivityPropertiesPropertyName Then
            ActivityProperties = value
            Return True
        End If
        If propertyName = SuccessPropertyName Then
            Success = value
            Return True
        End If
        If propertyName = ReturnMessagePropertyName Then
            ReturnMessage = value
            Return True
        End If
        If propertyName = LicenseDialogPropertyName Then
            LicenseDialog = value
            Return True
        End If

        Return MyBase.SetProperty(propertyName, value)

    End Function

    ''' <summary>
    ''' The base class publishes first. Each value is then assigned to the property of the same name
    ''' on the runtime activity.
    ''' </summary>
    Public Overrides Sub Publish(ByVal publisher As IWorkflowProxyPublisher)

        MyBase.Publish(publisher)
        publisher.AssignToProperty(Me, ActivityPropertiesPropertyName, ActivityProperties)
        publisher.AssignToProperty(Me, SuccessPropertyName, Success)
        publisher.AssignToProperty(Me, ReturnMessagePropertyName, ReturnMessage)
        publisher.AssignToProperty(Me, LicenseDialogPropertyName, LicenseDialog)

    End Sub

    ''' <summary>
    ''' Each value is assigned through its setter, so loading a definition raises change events for
    ''' any value that differs from the field defaults.
    ''' </summary>
    Protected Overrides Sub ReadProperties(ByVal reader As System.Xml.XmlReader)

        MyBase.ReadProperties(reader)
        ActivityProperties = PropertySerializer.Deserialize(Of Object)(reader, ActivityPropertiesPropertyName)
        Success = PropertySerializer.Deserialize(Of Boolean)(reader, SuccessPropertyName)
        ReturnMessage = PropertySerializer.Deserialize(Of String)(reader, ReturnMessagePropertyName)
        LicenseDialog = PropertySerializer.Deserialize(Of Object)(reader, LicenseDialogPropertyName)

    End Sub

    ''' <summary>
    ''' The keys and order here must match ReadProperties, or saved values are read back into the
    ''' wrong properties.
    ''' </summary>
    Protected Overrides Sub WriteProperties(ByVal writer As System.Xml.XmlWriter)

        MyBase.WriteProperties(writer)
        PropertySerializer.Serialize(Of Object)(ActivityProperties, writer, ActivityPropertiesPropertyName)
        PropertySerializer.Serialize(Of Boolean)(Success, writer, SuccessPropertyName)
        PropertySerializer.Serialize(Of String)(ReturnMessage, writer, ReturnMessagePropertyName)
        PropertySerializer.Serialize(Of Object)(LicenseDialog, writer, LicenseDialogPropertyName)

    End Sub

    ''' <summary>
    ''' Base validation runs for every property name, and a name matching none of the four adds no
    ''' errors here.
    ''' </summary>
    Protected Overrides Sub ValidateProperty(ByVal propertyName As String, ByVal collection As Laserfiche.Workflow.ComponentModel.IValidationErrorCollection)

        MyBase.ValidateProperty(propertyName, collection)
        If propertyName = ActivityPropertiesPropertyName Then
            ValidateProperty_ActivityProperties(collection)
        End If
        If propertyName = SuccessPropertyName Then
            ValidateProperty_Success(collection)
        End If
        If propertyName = ReturnMessagePropertyName Then
            ValidateProperty_ReturnMessage(collection)
        End If
        If propertyName = LicenseDialogPropertyName Then
            ValidateProperty_LicenseDialog(collection)
        End If

    End Sub

#End Region


#Region "Validation"

    ''' <summary>
    ''' Rebuilds the options object from the stored value and adds exactly one error when its
    ''' Validated flag is False.
    ''' </summary>
    Protected Overridable Sub ValidateProperty_ActivityProperties(ByVal collection As Laserfiche.Workflow.ComponentModel.IValidationErrorCollection)

        Dim listOptions As ActivityProperties = ObjectSerializer.Deserialize(Of ActivityProperties)(ActivityProperties)
        If listOptions.Validated = False Then
            collection.AddError("The list field must be selected and the selected values must be configured.")
        End If
        listOptions = Nothing

    End Sub

    ''' <summary>
    ''' These three validators are empty but Overridable, so a subclass can add its own checks for
    ''' these properties.
    ''' </summary>
    Protected Overridable Sub ValidateProperty_Success(ByVal collection As Laserfiche.Workflow.ComponentModel.IValidationErrorCollection)
    End Sub

    Protected Overridable Sub ValidateProperty_ReturnMessage(ByVal collection As Laserfiche.Workflow.ComponentModel.IValidationErrorCollection)
    End Sub

    Protected Overridable Sub ValidateProperty_LicenseDialog(ByVal collection As Laserfiche.Workflow.ComponentModel.IValidationErrorCollection)
    End Sub

#End Region

    Public Sub New()

    End Sub
End Class
End Namespace
