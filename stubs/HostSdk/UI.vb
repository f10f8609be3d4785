' Stand-in for the workflow host's SDK, property pane (Laserfiche.UI, Laserfiche.UI.EditPanel,
' Laserfiche.ComponentModel and Laserfiche.Custom.Activities.UI): the base of a setting's edit
' control, the context that binds it to its setting, the message box and the token textbox.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Laserfiche.ComponentModel
    Public Class PropertyValueChangedEventArgs
        Inherits EventArgs
    End Class
End Namespace

Namespace Laserfiche.UI
    Public Enum LfMessageBoxConfiguration
        [Error]
    End Enum

    Public NotInheritable Class LfMessageBox
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal configuration As LfMessageBoxConfiguration) As DialogResult
            Return MessageBox.Show(text, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Function
    End Class
End Namespace

Namespace Laserfiche.UI.EditPanel

    ''' <summary>
    ''' An edit control of the property pane; its Value is the setting of Context's PropertyDescriptor
    ''' on Context's Instance.
    ''' </summary>
    Public Class EditPanelControlBase
        Inherits UserControl

        Private _context As ITypeDescriptorContext

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Context As ITypeDescriptorContext
            Get
                Return _context
            End Get
            Set(ByVal value As ITypeDescriptorContext)
                _context = value
                OnContextChanged()
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Value As Object
            Get
                If Context Is Nothing Then Return Nothing
                Return Context.PropertyDescriptor.GetValue(Context.Instance)
            End Get
            Set(ByVal value As Object)
                ' Until the host binds the control, there is no setting to write.
                If Context Is Nothing Then Return
                Context.PropertyDescriptor.SetValue(Context.Instance, value)
                OnValueChanged(New Laserfiche.ComponentModel.PropertyValueChangedEventArgs())
            End Set
        End Property

        Protected Overridable Sub OnContextChanged()
        End Sub

        Protected Overridable Sub OnValueChanged(ByVal e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs)
        End Sub

        Public Overridable Sub Save()
        End Sub

        Public Overridable Sub EditProperty()
        End Sub
    End Class

    ''' <summary>
    ''' The host's binding of an edit control to one setting of one proxy.
    ''' </summary>
    Public Class PropertyEditContext
        Implements ITypeDescriptorContext

        Public ReadOnly Property Instance As Object Implements ITypeDescriptorContext.Instance
        Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor

        Public Sub New(ByVal instance As Object, ByVal propertyName As String)
            Me.Instance = instance
            PropertyDescriptor = TypeDescriptor.GetProperties(instance)(propertyName)
        End Sub

        Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
            Get
                Return Nothing
            End Get
        End Property

        Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
        End Sub

        Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
            Return True
        End Function

        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            Return Nothing
        End Function
    End Class
End Namespace

Namespace Laserfiche.Custom.Activities.UI

    ''' <summary>
    ''' A textbox for a value that may hold tokens; Value and Text are the same text.
    ''' </summary>
    Public Class TextboxEditControl
        Inherits UserControl

        Private ReadOnly textBox As New TextBox With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(textBox)
        End Sub

        Public Property Context As ITypeDescriptorContext
        Public Property ShowTokenButton As Boolean
        Public Property IsValid As Boolean
        Public Property Provider As Object
        Public Property RightToLeftLayout As Boolean
        Public Property SupportsGoToDefinition As Boolean
        Public Property Theme As Object
        Public Property TypeConverter As TypeConverter
        Public Property UITypeEditor As Object
        Public Property ValidationMessage As String

        Public Property MaxLength As Integer
            Get
                Return textBox.MaxLength
            End Get
            Set(ByVal value As Integer)
                textBox.MaxLength = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return textBox.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                textBox.ReadOnly = value
            End Set
        End Property

        <Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return textBox.Text
            End Get
            Set(ByVal value As String)
                textBox.Text = value
            End Set
        End Property

        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = CStr(value)
            End Set
        End Property
    End Class
End Namespace
