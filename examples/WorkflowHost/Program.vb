' The host's part, and no more: the workflow designer and server that load the plug-in can't be had
' here, so this window stands in for both. It builds the property pane of one step from the
' proxy's attributes, keeps the step's settings in a workflow file beside the repository file, and
' runs the step on the stand-in workflow runtime.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Workflow.ComponentModel
Imports System.Xml
Imports Laserfiche.Connection
Imports Laserfiche.Custom.Activities
Imports Laserfiche.Custom.Activities.Design
Imports Laserfiche.UI.EditPanel
Imports Laserfiche.Workflow.ComponentModel
Imports RemoveListFieldChoices
Imports RemoveListFieldChoices.RemoveListFieldChoices.RemoveListFieldChoices

Module Program
    ''' <summary>
    ''' The argument names the repository file, the stand-in repository that the step works on.
    ''' </summary>
    <STAThread()>
    Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        ' A relative path is made absolute here, so the workflow file derived from it below sits
        ' in the same folder whatever the working directory. With no argument, the sample
        ' repository is found relative to the working directory.
        Application.Run(New HostForm(Path.GetFullPath(If(args.Length > 0, args(0), "stubs/sample.repository"))))
    End Sub
End Module

Public Class HostForm
    Inherits Form

    ''' <summary>
    ''' This one proxy holds the step's settings for the whole window. Each edit control writes into
    ''' it through its PropertyEditContext, and RunStep saves, validates and publishes from it.
    ''' </summary>
    Private ReadOnly proxy As New RemoveListFieldChoicesActivityProxy
    Private ReadOnly workflowFile As String
    Private ReadOnly output As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}

    Public Sub New(ByVal repositoryFile As String)
        Text = "Workflow host - " & Path.GetFileName(repositoryFile)
        Size = New Size(640, 420)
        proxy.ConnectionProfile = New ConnectionProfile(repositoryFile)
        ' For example, ".../stubs/sample.repository" gives ".../stubs/sample.workflow".
        workflowFile = Path.ChangeExtension(repositoryFile, ".workflow")
        If File.Exists(workflowFile) Then
            ' The settings are read before the pane is built, so the controls bound below show the
            ' stored values. IgnoreWhitespace is needed because RunStep writes the file indented,
            ' and without it the reader would meet whitespace nodes between the elements.
            Using reader As XmlReader = XmlReader.Create(workflowFile, New XmlReaderSettings With {.IgnoreWhitespace = True})
                reader.ReadStartElement("Step")
                proxy.Read(reader)
            End Using
        End If

        ' Each browsable setting with an edit control gets that control, in SortIndex order.
        Dim pane As New FlowLayoutPanel With {.Dock = DockStyle.Left, .Width = 190, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        ' The DirectCast in OrderBy gives Nothing for a property without SortIndexAttribute, and
        ' reading Index then throws. So every property that passes the filter must carry both
        ' attributes.
        Dim settings = TypeDescriptor.GetProperties(proxy).Cast(Of PropertyDescriptor)().
            Where(Function(p) p.IsBrowsable AndAlso p.Attributes(GetType(CustomEditControlAttribute)) IsNot Nothing).
            OrderBy(Function(p) DirectCast(p.Attributes(GetType(SortIndexAttribute)), SortIndexAttribute).Index)
        For Each setting As PropertyDescriptor In settings
            Dim controlType As Type = DirectCast(setting.Attributes(GetType(CustomEditControlAttribute)), CustomEditControlAttribute).ControlType
            ' The control type must derive from EditPanelControlBase for this implicit conversion
            ' to succeed.
            Dim control As EditPanelControlBase = Activator.CreateInstance(controlType)
            ' Setting Context calls the control's OnContextChanged, which is where it can load the
            ' setting it now edits.
            control.Context = New PropertyEditContext(proxy, setting.Name)
            pane.Controls.Add(New Label With {.Text = setting.DisplayName, .AutoSize = True, .Font = New Font(Font, FontStyle.Bold)})
            pane.Controls.Add(control)
        Next

        Dim runButton As New Button With {.Text = "Run", .Dock = DockStyle.Bottom}
        AddHandler runButton.Click, AddressOf RunStep
        ' The output box is added first so that its Fill docking takes only the space left after
        ' the later-added button and pane have docked.
        Controls.Add(output)
        Controls.Add(pane)
        Controls.Add(runButton)
    End Sub

    Private Sub RunStep(ByVal sender As Object, ByVal e As EventArgs)
        ' The settings are written before validation, so even an invalid step's settings reach the
        ' workflow file and are loaded at the next start.
        Using writer As XmlWriter = XmlWriter.Create(workflowFile, New XmlWriterSettings With {.Indent = True})
            writer.WriteStartElement("Step")
            proxy.Write(writer)
            writer.WriteEndElement()
        End Using

        Dim errors As New ValidationErrorCollection
        ' Validate calls ValidateProperty once for each name from GetPropertyNames. The collection
        ' is a List(Of String), so the Join below prints one message per line.
        proxy.Validate(errors)
        If errors.Count > 0 Then
            output.Text = "The step is not valid:" & vbCrLf & String.Join(vbCrLf, errors)
            Return
        End If

        Dim activity As Object = Activator.CreateInstance(proxy.GetType().GetCustomAttribute(Of ActivityTypeAttribute)().ActivityType)
        ' The base Publish assigns ConnectionProfile. Each value goes through ActivityPublisher,
        ' which sets the activity's property of the same name by reflection.
        proxy.Publish(New ActivityPublisher(activity))
        ' The context starts with no tokens, so any %(name) in the settings stays as written when
        ' the step resolves tokens.
        Call New ActivityExecutionContext(activity).ExecuteActivity()

        ' activity is typed Object, so Success, ReturnMessage and TrackedMessages are bound late,
        ' by name.
        Dim lines As New List(Of String) From {"Success: " & activity.Success, "ReturnMessage: " & activity.ReturnMessage, "Tracked:"}
        lines.AddRange(activity.TrackedMessages)
        Dim fieldName As String = ObjectSerializer.Deserialize(Of ActivityProperties)(proxy.ActivityProperties).TemplateField
        lines.Add("Entries of " & fieldName & " after the run:")
        ' A new connection reads the repository file again, so the entries listed are those the
        ' step's Update wrote back, not the ones seen before the run.
        Using connection As ConnectionWrapper = ConnectionWrapper.CreateConnection90(proxy.ConnectionProfile)
            Dim field As LFSO90Lib.LFTemplateField = connection.Database.GetTemplateFieldByName(fieldName)
            ' Field entries are numbered from 1 to Count, so the loop runs through Count
            ' inclusive.
            For i As Integer = 1 To field.Count
                lines.Add("  " & field(i))
            Next
        End Using
        output.Text = String.Join(vbCrLf, lines)
    End Sub
End Class
