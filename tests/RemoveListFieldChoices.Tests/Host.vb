Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports Laserfiche.UI.EditPanel

' The tests drive the screens one at a time on the thread that made them.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Does the host's part for the tests: a repository of their own, panes bound as the host binds
''' them, user input, and answers to modal dialogs.
''' </summary>
Friend Module Host

    Function SampleRepository() As String
        Dim repository As String = Path.GetTempFileName()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.repository"), repository, True)
        Return repository
    End Function

    ''' <summary>
    ''' The edit control of one setting, bound to it and shown on a form.
    ''' </summary>
    Function BoundPane(Of T As {EditPanelControlBase, New})(ByVal proxy As Object, ByVal propertyName As String) As T
        Dim control As New T
        control.Context = New PropertyEditContext(proxy, propertyName)
        Shown(control)
        Return control
    End Function

    Function Shown(ByVal control As Control) As Form
        Dim form As New Form
        form.Controls.Add(control)
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Raises a control's event through its protected On method, as user input does.
    ''' </summary>
    Sub Raise(ByVal control As Control, ByVal onMethod As String, ByVal e As EventArgs)
        control.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {e})
    End Sub

    Sub ClickLink(ByVal link As LinkLabel)
        Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
    End Sub

    Sub ClickPanel(ByVal panel As Panel)
        Raise(panel, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog of type TForm once its modal loop runs.
    ''' </summary>
    Sub WhenShown(Of TForm As Form)(ByVal answer As Action(Of TForm))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each form As Form In Application.OpenForms
                    If TypeOf form Is TForm AndAlso form.Visible Then
                        timer.Dispose()
                        answer(DirectCast(form, TForm))
                        Return
                    End If
                Next
            End Sub
        timer.Start()
    End Sub

End Module
