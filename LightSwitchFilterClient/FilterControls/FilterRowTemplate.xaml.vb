' A filter row user control that exposes a bindable list of field definitions through a dependency
' property. It shows its delete button only while the pointer is over the row.
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Client
Imports System.Windows
Imports System.Windows.Controls

Namespace FilterControls
Public Class FilterRowTemplate
    Inherits UserControl


    ''' <summary>
    ''' The property is registered with no metadata, so it defaults to Nothing and has no change
    ''' callback. The wrapper below only forwards to GetValue and SetValue.
    ''' </summary>
    Public Shared ReadOnly FieldDefinitionsProperty As DependencyProperty = _
        DependencyProperty.Register( _
            "FieldDefinitions", _
            GetType(FieldDefinitionList), _
            GetType(FilterRowTemplate), _
            Nothing)

    Public Property FieldDefinitions As FieldDefinitionList
        Get
            Return CType(GetValue(FilterRowTemplate.FieldDefinitionsProperty), FieldDefinitionList)
        End Get
        Set(value As FieldDefinitionList)
            SetValue(FilterRowTemplate.FieldDefinitionsProperty, value)
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub


    Private Sub LayoutRoot_MouseEnter(sender As System.Object, e As System.Windows.Input.MouseEventArgs) Handles LayoutRoot.MouseEnter
        deleteButton.Visibility = Windows.Visibility.Visible
    End Sub


    ''' <summary>
    ''' Leave is handled on the whole control, so the button hides once the pointer exits the row.
    ''' </summary>
    Private Sub UserControl_MouseLeave(sender As System.Object, e As System.Windows.Input.MouseEventArgs) Handles Me.MouseLeave
        deleteButton.Visibility = Windows.Visibility.Collapsed
    End Sub


End Class
End Namespace
