' Runtime side of the activity: it checks a license, loads the chosen template list field and
' removes entries from its drop-down list. The stored options are deserialized into
' ActivityProperties. In AllItems mode the whole list is cleared at once; otherwise each entry is
' tested against every condition and marked for removal according to the chosen any/all rule.
' Marked entries are then removed one at a time, and the field is saved with Update. Success and
' ReturnMessage report the outcome, and any exception is caught, logged and turned into Success
' False.
Imports Laserfiche.Workflow.Activities
Imports Laserfiche.Custom.Activities
Imports LFSO90Lib
Imports LogicNP.CryptoLicensing
Imports System.Workflow.ComponentModel

Namespace RemoveListFieldChoices
Public Class RemoveListFieldChoicesActivity

    Inherits CustomProfileActivity

    ''' <summary>
    ''' This handler runs when the runtime fails to find an assembly. It searches embedded resources
    ''' only for the licensing library and returns Nothing for any other name, leaving the normal
    ''' resolution failure in place.
    ''' </summary>
    Public Shared Function CurrentDomain_AssemblyResolve(ByVal sender As Object, ByVal args As System.ResolveEventArgs) As System.Reflection.Assembly
        If args.Name.Contains("LogicNP.CryptoLicensing") Then
            For Each resourceName As String In System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceNames()
                If resourceName.EndsWith("LogicNP.CryptoLicensing.dll") Then
                    Dim stream As IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)
                    Dim block As Byte() = New Byte(stream.Length) {}
                    stream.Read(block, 0, block.Length)
                    Return System.Reflection.Assembly.Load(block)
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The shared constructor runs once, before the class is first used, so the resolver is
    ''' registered before Execute needs the CryptoLicense types.
    ''' </summary>
    Shared Sub New()
        AddHandler System.AppDomain.CurrentDomain.AssemblyResolve, New System.ResolveEventHandler(AddressOf RemoveListFieldChoicesActivity.CurrentDomain_AssemblyResolve)

    End Sub

#Region "Public Properties"

    ''' <summary>
    ''' These defaults differ from the proxy's (Success is True here but False there). The values
    ''' published by the proxy replace them.
    ''' </summary>
    Public Property ActivityProperties As Object = String.Empty

    Public Property Success As Boolean = True

    Public Property ReturnMessage As String = String.Empty

    Public Property LicenseDialog As Object = String.Empty
#End Region

    Protected Overrides Function Execute(ByVal executionContext As ActivityExecutionContext) As ActivityExecutionStatus

        Using conn = executionContext.OpenConnection90()
            Try
                Dim db As ILFDatabase = conn.Database

                ' The serialized options from the designer are turned back into an object holding
                ' the field name, mode, conditions and any/all rule.
                Dim listOptions As ActivityProperties = ObjectSerializer.Deserialize(Of ActivityProperties)(ActivityProperties)

                Dim conditionText As String
                Dim currentItem As String
                Dim itemsToRemove As List(Of String) = New List(Of String)
                Dim conditionMetCounter As Integer = 0
                Dim conditionNotMetCounter As Integer = 0
                Dim currentLicense As CryptoLicense
                Dim listField As LFTemplateField

                ' Any status other than Valid throws, and the catch below records that message in
                ' ReturnMessage. A valid evaluation license only logs its status.
                currentLicense = CreateLicense()
                If currentLicense.Status <> LicenseStatus.Valid Then
                    Throw New Exception("This activity is not licensed or the evaluation period is over.")
                End If
                If currentLicense.IsEvaluationLicense Then
                    TrackInformation("The evaluation license for this activity is: " & currentLicense.Status.ToString)
                End If

                listField = db.GetTemplateFieldByName(listOptions.TemplateField)

                ' AllItems mode ignores the conditions and clears the whole list in one call; every
                ' entry counts as removed.
                If listOptions.Mode = Global.RemoveListFieldChoices.ActivityProperties.DeletePagesMode.AllItems Then
                    ' Drop-down entries are indexed from 1 to Count. Every entry is recorded first
                    ' so that Success reflects whether the list was non-empty.
                    For i As Integer = 1 To listField.Count
                        itemsToRemove.Add(listField(i))
                    Next
                    listField.ClearDropDownList()
                    listField.Update()
                Else
                    ' The counters are reset for each entry, so each entry is judged only on its
                    ' own condition results.
                    For i As Integer = 1 To listField.Count

                        conditionMetCounter = 0
                        conditionNotMetCounter = 0

                        currentItem = listField(i)

                        For Each condition As Condition In listOptions.Conditions
                            'resolve tokens if necessary
                            If condition.ValueText.Contains("%") Then
                                conditionText = executionContext.ResolveTokensInText(condition.ValueText)
                            Else
                                conditionText = condition.ValueText
                            End If

                            If EvaluateCondition(currentItem, condition.ConditionText, conditionText) Then
                                conditionMetCounter = conditionMetCounter + 1
                            Else
                                conditionNotMetCounter = conditionNotMetCounter + 1
                            End If
                        Next

                        ' Example with two conditions where one passes: the any-true and any-false
                        ' rules remove the entry, while the all-true and all-false rules keep it.
                        ' With zero conditions, both counters stay 0, so the all rules remove
                        ' every entry. A rule text matching none of the four cases removes
                        ' nothing.
                        Select Case listOptions.Condition
                            Case "if any of these conditions are true"
                                If conditionMetCounter > 0 Then
                                    itemsToRemove.Add(currentItem)
                                End If
                            Case "if all of these conditions are true"
                                If conditionMetCounter = listOptions.Conditions.Count Then
                                    itemsToRemove.Add(currentItem)
                                End If
                            Case "if any of these conditions are false"
                                If conditionNotMetCounter > 0 Then
                                    itemsToRemove.Add(currentItem)
                                End If
                            Case "if all of these conditions are false"
                                If conditionNotMetCounter = listOptions.Conditions.Count Then
                                    itemsToRemove.Add(currentItem)
                                End If
                        End Select

                    Next

                    ' Removal is by value, and the scan restarts at index 1 for each item because
                    ' removing an entry shifts the later indexes. Exit For removes only the first
                    ' match, so an entry marked twice removes two equal entries.
                    For Each itemToRemove As String In itemsToRemove
                        For i As Integer = 1 To listField.Count
                            If listField(i) = itemToRemove Then
                                listField.RemoveDropDownListEntry(i)
                                Exit For
                            End If
                        Next
                    Next

                    ' Update is called once, after all removals, so every change is saved
                    ' together.
                    listField.Update()
                End If

                ' Success means at least one entry was marked for removal. An empty list gives
                ' False with the message, even in AllItems mode.
                Success = itemsToRemove.Count > 0
                ReturnMessage = IIf(Success, "", "No item(s) found to remove.")
                db = Nothing
            Catch ex As Exception
                TrackError(ex.Message)
                Success = False
                ReturnMessage = ex.Message
                Return ActivityExecutionStatus.Closed
            End Try
        End Using

        Return MyBase.Execute(executionContext)

    End Function

    ''' <summary>
    ''' Both sides are upper-cased, so matching ignores case: the item "Red Apple" with "Value
    ''' starts with" and "red" gives True. An unrecognized conditionText leaves the result at its
    ''' default of False.
    ''' </summary>
    Private Function EvaluateCondition(ByVal listItemValue As String, ByVal conditionText As String, ByVal conditionValue As String) As Boolean

        listItemValue = listItemValue.ToUpper
        conditionValue = conditionValue.ToUpper

        Select Case conditionText
            Case "Value equals"
                EvaluateCondition = (listItemValue = conditionValue)
            Case "Value does not equal"
                EvaluateCondition = (listItemValue <> conditionValue)
            Case "Value starts with"
                EvaluateCondition = listItemValue.StartsWith(conditionValue)
            Case "Value does not start with"
                EvaluateCondition = Not listItemValue.StartsWith(conditionValue)
            Case "Value ends with"
                EvaluateCondition = (listItemValue.EndsWith(conditionValue))
            Case "Value does not end with"
                EvaluateCondition = Not listItemValue.EndsWith(conditionValue)
            Case "Value contains"
                EvaluateCondition = listItemValue.Contains(conditionValue)
            Case "Value does not contain"
                EvaluateCondition = Not listItemValue.Contains(conditionValue)
        End Select

    End Function

End Class
End Namespace
