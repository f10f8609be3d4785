Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Workflow.ComponentModel
Imports System.Xml
Imports Laserfiche.Connection
Imports Laserfiche.Custom.Activities.Design
Imports Laserfiche.Workflow.ComponentModel
Imports LogicNP.CryptoLicensing
Imports RemoveListFieldChoices.RemoveListFieldChoices
Imports RemoveListFieldChoices.RemoveListFieldChoices.RemoveListFieldChoices

''' <summary>
''' The step as the designer and the server handle it.
''' </summary>
Public Class StepTests

    ''' <summary>
    ''' The exact message the step reports when it is not licensed; the refused-run test compares
    ''' both ReturnMessage and the tracked error against it, so it must match the step's text
    ''' exactly.
    ''' </summary>
    Private Const NotLicensed As String = "This activity is not licensed or the evaluation period is over."

    ''' <summary>
    ''' Builds a proxy that passes validation: the options name a field, are marked validated and
    ''' carry one condition, and they reach the proxy only in serialized form. Tests that never run
    ''' the step pass "unused" as the repository.
    ''' </summary>
    Private Shared Function Configured(ByVal repository As String) As RemoveListFieldChoicesActivityProxy
        Dim options As New ActivityProperties With {.TemplateField = "Department", .Validated = True}
        options.Conditions.Add(New Condition("Value starts with", "Sales"))
        Return New RemoveListFieldChoicesActivityProxy With {
            .ConnectionProfile = New ConnectionProfile(repository),
            .ActivityProperties = ObjectSerializer.Serialize(options)}
    End Function

    <Fact>
    Public Sub DesignerListsTheStepAndItsFourSettings()
        Dim proxyType As Type = GetType(RemoveListFieldChoicesActivityProxy)
        Assert.Equal("Remove List Field Choices", proxyType.GetCustomAttribute(Of DisplayNameAttribute)().DisplayName)
        Assert.Equal(GetType(RemoveListFieldChoicesActivity), proxyType.GetCustomAttribute(Of ActivityTypeAttribute)().ActivityType)

        Dim proxy As New RemoveListFieldChoicesActivityProxy
        ' The four settings must be listed in this order, and SetProperty returns True for each
        ' name the proxy owns.
        Assert.Equal({"ActivityProperties", "Success", "ReturnMessage", "LicenseDialog"}, proxy.GetPropertyNames())
        Assert.True(proxy.SetProperty("ReturnMessage", "Done"))
        Assert.True(proxy.SetProperty("Success", True))
        Assert.Equal("Done", proxy.GetProperty("ReturnMessage"))
        Assert.Equal(True, proxy.GetProperty("Success"))
    End Sub

    <Fact>
    Public Sub UnknownSettingNamesGoToTheBase()
        Dim proxy As New RemoveListFieldChoicesActivityProxy
        ' A name the proxy does not own gives False from SetProperty and Nothing from GetProperty.
        Assert.False(proxy.SetProperty("Other", "value"))
        Assert.Null(proxy.GetProperty("Other"))
    End Sub

    <Fact>
    Public Sub SavedStepReopensWithItsFourSettings()
        Dim proxy As RemoveListFieldChoicesActivityProxy = Configured("unused")
        proxy.Success = True
        proxy.ReturnMessage = "Done"
        ' Write is wrapped in a Step element so that Read can start inside it, after
        ' ReadStartElement.
        Dim text As New StringBuilder
        Using writer As XmlWriter = XmlWriter.Create(text)
            writer.WriteStartElement("Step")
            proxy.Write(writer)
            writer.WriteEndElement()
        End Using

        ' LicenseDialog starts non-null so the last assertion shows Read clears it, while the
        ' other three settings come back from the XML.
        Dim reopened As New RemoveListFieldChoicesActivityProxy With {.LicenseDialog = "changed"}
        Using reader As XmlReader = XmlReader.Create(New StringReader(text.ToString()))
            reader.ReadStartElement("Step")
            reopened.Read(reader)
        End Using
        Assert.Equal(proxy.ActivityProperties, reopened.ActivityProperties)
        Assert.True(reopened.Success)
        Assert.Equal("Done", reopened.ReturnMessage)
        Assert.Null(reopened.LicenseDialog)
    End Sub

    <Fact>
    Public Sub ValidationAsksForAConfiguredStep()
        Dim errors As New ValidationErrorCollection
        ' An unconfigured proxy gives exactly this one error; the Configured proxy gives none.
        Call New RemoveListFieldChoicesActivityProxy().Validate(errors)
        Assert.Equal({"The list field must be selected and the selected values must be configured."}, errors)

        errors.Clear()
        Configured("unused").Validate(errors)
        Assert.Empty(errors)
    End Sub

    <Fact>
    Public Sub PublishHandsEachSettingToTheStep()
        Dim proxy As RemoveListFieldChoicesActivityProxy = Configured("unused")
        proxy.ReturnMessage = "Done"
        proxy.LicenseDialog = "licence"
        Dim activity As New RemoveListFieldChoicesActivity
        ' Publish copies each setting onto the activity; Assert.Same shows the connection profile
        ' is handed over as the same object.
        proxy.Publish(New ActivityPublisher(activity))
        Assert.Equal(proxy.ActivityProperties, activity.ActivityProperties)
        Assert.False(activity.Success)
        Assert.Equal("Done", activity.ReturnMessage)
        Assert.Equal("licence", activity.LicenseDialog)
        Assert.Same(proxy.ConnectionProfile, activity.ConnectionProfile)
    End Sub

    <Fact>
    Public Sub RunIsRefusedWithoutALicenceAndLeavesTheListAsItWas()
        ' Each run works on its own temporary copy of the sample repository, so its text before
        ' and after can be compared.
        Dim repository As String = SampleRepository()
        Dim before As String = File.ReadAllText(repository)
        Dim activity As New RemoveListFieldChoicesActivity
        Configured(repository).Publish(New ActivityPublisher(activity))

        ' Without a licence the step still closes rather than faulting, and reports failure
        ' through Success, ReturnMessage and one message prefixed "Error: ".
        Assert.Equal(ActivityExecutionStatus.Closed, New ActivityExecutionContext(activity).ExecuteActivity())
        Assert.False(activity.Success)
        Assert.Equal(NotLicensed, activity.ReturnMessage)
        Assert.Equal({"Error: " & NotLicensed}, activity.TrackedMessages)
        Assert.Equal(before, File.ReadAllText(repository))
    End Sub

    <Fact>
    Public Sub LicenceIsStoredInTheFileBesideTheAssemblyElseInTheRegistry()
        ' The licence file is sought beside the assembly holding ActivityProperties; CodeBase is a
        ' URI, so it is turned into a local path first.
        Dim folder As String = Path.GetDirectoryName(New Uri(GetType(ActivityProperties).Assembly.CodeBase).LocalPath)
        Dim licenseFile As String = Path.Combine(folder, "activity.license")
        File.WriteAllText(licenseFile, "stored code")
        ' Deleting in Finally keeps a failed assertion from leaving the file behind for the
        ' registry half of the test.
        Try
            Dim fromFile As CryptoLicense = CreateLicense()
            Assert.Equal(LicenseStorageMode.ToFile, fromFile.StorageMode)
            Assert.Equal("stored code", fromFile.LicenseCode)
            Assert.NotEqual(LicenseStatus.Valid, fromFile.Status)
        Finally
            File.Delete(licenseFile)
        End Try

        Dim fromRegistry As CryptoLicense = CreateLicense()
        Assert.Equal(LicenseStorageMode.ToRegistry, fromRegistry.StorageMode)
        Assert.Equal("YOUR_LICENSE_CODE", fromRegistry.LicenseCode)
        Assert.NotEqual(LicenseStatus.Valid, fromRegistry.Status)
    End Sub

    <Fact>
    Public Sub LicensingAssemblyComesFromTheEmbeddedResource()
        ' The resolve handler is called directly: the licensing assembly's name, even with a
        ' version, is answered from the embedded resource, and any other name gets Nothing so the
        ' runtime keeps looking.
        Dim resolved As Assembly = RemoveListFieldChoicesActivity.CurrentDomain_AssemblyResolve(Nothing, New ResolveEventArgs("LogicNP.CryptoLicensing, Version=1.0.0.0"))
        Assert.Equal("LogicNP.CryptoLicensing", resolved.GetName().Name)
        Assert.NotNull(resolved.GetType("LogicNP.CryptoLicensing.CryptoLicense"))
        Assert.Null(RemoveListFieldChoicesActivity.CurrentDomain_AssemblyResolve(Nothing, New ResolveEventArgs("Other.Library")))
    End Sub

    ''' <summary>
    ''' The eight condition texts ignore case; any other text is not met.
    ''' </summary>
    <Theory>
    <InlineData("Value equals", "apple PIE", True)>
    <InlineData("Value does not equal", "Apple", True)>
    <InlineData("Value starts with", "APPLE", True)>
    <InlineData("Value does not start with", "apple", False)>
    <InlineData("Value ends with", "pie", True)>
    <InlineData("Value does not end with", "PIE", False)>
    <InlineData("Value contains", "LE p", True)>
    <InlineData("Value does not contain", "cherry", True)>
    <InlineData("Value is like", "Apple Pie", False)>
    Public Sub ConditionIsMetByTheEntry(ByVal conditionText As String, ByVal conditionValue As String, ByVal met As Boolean)
        ' EvaluateCondition is private, so it is found by reflection and run on a new activity
        ' against the entry "Apple Pie". For example, "Value contains" with "LE p" is met because
        ' "apple pie" holds "le p" once case is ignored, while "Value is like" is not one of the
        ' eight texts and so returns False.
        Dim evaluate As MethodInfo = GetType(RemoveListFieldChoicesActivity).GetMethod("EvaluateCondition", BindingFlags.Instance Or BindingFlags.NonPublic)
        Assert.Equal(met, evaluate.Invoke(New RemoveListFieldChoicesActivity, {"Apple Pie", conditionText, conditionValue}))
    End Sub

End Class
