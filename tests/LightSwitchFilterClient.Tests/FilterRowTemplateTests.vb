Imports System.Windows
Imports System.Windows.Input
Imports LightSwitchFilter.Client
Imports LightSwitchFilter.Client.FilterControls
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests of the filter row's hover behaviour, and of how the module builds a control's global name.
''' </summary>
Public Class FilterRowTemplateTests
    <Fact>
    Public Sub EnteringTheLayoutRootShowsTheDeleteButtonUntilThePointerLeavesTheRow()
        Dim row As New FilterRowTemplate()
        Dim layoutRoot = DirectCast(row.FindName("LayoutRoot"), UIElement)
        Dim deleteButton = DirectCast(row.FindName("deleteButton"), UIElement)
        ' The delete button starts collapsed, before the pointer has touched the row.
        Assert.Equal(Visibility.Collapsed, deleteButton.Visibility)

        Mouse.MoveTo(layoutRoot)
        Assert.Equal(Visibility.Visible, deleteButton.Visibility)
        ' Moving from the layout root onto the row itself keeps the button shown. Only leaving the
        ' row altogether, by moving to Nothing, collapses it again.
        Mouse.MoveTo(row)
        Assert.Equal(Visibility.Visible, deleteButton.Visibility)
        Mouse.MoveTo(Nothing)
        Assert.Equal(Visibility.Collapsed, deleteButton.Visibility)
    End Sub

    <Fact>
    Public Sub TheControlsGlobalNameIsPrefixedWithTheModulesName()
        ' Expected form: module name, a colon, then the control name.
        Assert.Equal("LightSwitchFilter:FilterBuilderControl", LightSwitchFilterModule.FilterBuilderControl.GlobalName)
    End Sub
End Class
