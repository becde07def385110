Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Media
Imports System.Windows.Threading
Imports LightSwitchFilter.Client.FilterControls
Imports Xunit

''' <summary>
''' Drives TreeViewComboBox through a minimal template and a small fixed tree. The assertions check
''' what it commits, whether it closes, and where focus lands.
''' </summary>
Public Class TreeViewComboBoxTests
    ''' <summary>
    ''' Tree data whose Children feed the HierarchicalDataTemplate binding. Tests compare nodes by
    ''' reference with Assert.Same.
    ''' </summary>
    Public Class Node
        Public Sub New(ParamArray children As Node())
            Me.Children = children
        End Sub

        Public Property Children As Node()
    End Class

    ''' <summary>
    ''' The Popup opens with IsDropDownOpen, and the TreeView takes TreeItemsSource and
    ''' TreeTemplate. The tree is named "treeView"; the last test shows that removing the name makes
    ''' applying the template throw.
    ''' </summary>
    Private Const Markup As String =
        "<fc:TreeViewComboBox xmlns=""http://schemas.microsoft.com/winfx/2006/xaml/presentation"" xmlns:x=""http://schemas.microsoft.com/winfx/2006/xaml""
                xmlns:fc=""clr-namespace:LightSwitchFilter.Client.FilterControls;assembly=LightSwitchFilterClient"">
            <fc:TreeViewComboBox.TreeTemplate><HierarchicalDataTemplate ItemsSource=""{Binding Children}"" /></fc:TreeViewComboBox.TreeTemplate>
            <fc:TreeViewComboBox.Template>
                <ControlTemplate>
                    <Grid>
                        <Popup x:Name=""Popup"" IsOpen=""{TemplateBinding IsDropDownOpen}"">
                            <TreeView x:Name=""treeView"" ItemsSource=""{TemplateBinding TreeItemsSource}"" ItemTemplate=""{TemplateBinding TreeTemplate}"" />
                        </Popup>
                    </Grid>
                </ControlTemplate>
            </fc:TreeViewComboBox.Template>
        </fc:TreeViewComboBox>"

    Private Shared ReadOnly Pear As New Node()
    ''' <summary>
    ''' The first child is the unnamed "Apple" of the summary below; no test reaches it.
    ''' </summary>
    Private Shared ReadOnly Fruit As New Node(New Node(), Pear)
    Private Shared ReadOnly Leek As New Node()
    Private Shared ReadOnly Veg As New Node(Leek)

    ''' <summary>A combo box over the tree Fruit (Apple, Pear), Veg (Leek), its template applied.</summary>
    Private Shared Function ComboBoxOverTheTree(Optional markupText As String = Markup) As TreeViewComboBox
        Dim combo = DirectCast(XamlReader.Load(markupText), TreeViewComboBox)
        ' TreeItemsSource holds only the roots, and the template expands their children.
        combo.TreeItemsSource = {Fruit, Veg}
        ' The flat item list leaves out Leek. That lets a test select a node that is in the tree
        ' but not among the items.
        combo.ItemsSource = {Fruit, Pear, Veg}
        ' Applying the template creates the TreeView that Descendant and TreeItem search for.
        combo.ApplyTemplate()
        Return combo
    End Function

    ''' <summary>
    ''' Depth-first search of the visual tree. Each child is tested before its own subtree, so the
    ''' first match in document order wins; it returns Nothing if there is none.
    ''' </summary>
    Private Shared Function Descendant(Of T As DependencyObject)(element As DependencyObject) As T
        For index = 0 To VisualTreeHelper.GetChildrenCount(element) - 1
            Dim child = VisualTreeHelper.GetChild(element, index)
            Dim found = If(TryCast(child, T), Descendant(Of T)(child))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Follows the path one level at a time through each container's generator, so every node must
    ''' be a child of the one before it. An empty path fails the final cast, because the TreeView is
    ''' not a TreeViewItem.
    ''' </summary>
    Private Shared Function TreeItem(combo As TreeViewComboBox, ParamArray path As Node()) As TreeViewItem
        Dim parent As ItemsControl = Descendant(Of TreeView)(combo)
        For Each item In path
            parent = DirectCast(parent.ItemContainerGenerator.ContainerFromItem(item), TreeViewItem)
        Next
        Return DirectCast(parent, TreeViewItem)
    End Function

    <Fact>
    Public Sub EnterOnTheOpenTreeCommitsItsSelectionClosesAndIsHandled()
        Dim combo = ComboBoxOverTheTree()
        combo.IsDropDownOpen = True
        TreeItem(combo, Fruit, Pear).IsSelected = True
        TreeItem(combo, Fruit, Pear).Focus()

        ' Enter on the focused Pear item commits Pear, closes the drop-down and marks the key
        ' handled.
        Dim e = Keyboard.Press(Key.Enter)

        Assert.Same(Pear, combo.SelectedItem)
        Assert.False(combo.IsDropDownOpen)
        Assert.True(e.Handled)
    End Sub

    <Fact>
    Public Sub TabOnTheOpenTreeCommitsAndClosesButLeavesTheKeyUnhandled()
        Dim combo = ComboBoxOverTheTree()
        combo.IsDropDownOpen = True
        TreeItem(combo, Veg).IsSelected = True
        Descendant(Of TreeView)(combo).Focus()

        ' Tab on the tree commits Veg and closes, but stays unhandled, so it keeps routing as
        ' normal.
        Dim e = Keyboard.Press(Key.Tab)

        Assert.Same(Veg, combo.SelectedItem)
        Assert.False(combo.IsDropDownOpen)
        Assert.False(e.Handled)
    End Sub

    <Fact>
    Public Sub KeysOnTheTreeOfAClosedDropDownCommitNothing()
        Dim combo = ComboBoxOverTheTree()
        TreeItem(combo, Veg).IsSelected = True
        Descendant(Of TreeView)(combo).Focus()

        ' While the drop-down is closed, Enter on the tree commits nothing and stays unhandled.
        Dim e = Keyboard.Press(Key.Enter)

        Assert.Null(combo.SelectedItem)
        Assert.False(e.Handled)
    End Sub

    <Fact>
    Public Sub AClickOnATreeNodeCommitsItAndCloses()
        Dim combo = ComboBoxOverTheTree()
        combo.IsDropDownOpen = True

        ' Clicking the nested Leek item commits it directly, with no keyboard selection first.
        Mouse.Click(TreeItem(combo, Veg, Leek))

        Assert.Same(Leek, combo.SelectedItem)
        Assert.False(combo.IsDropDownOpen)
    End Sub

    <Fact>
    Public Sub AClickOnAnElementWithNoDataContextClosesWithoutCommitting()
        Dim combo = ComboBoxOverTheTree()
        combo.IsDropDownOpen = True
        TreeItem(combo, Veg).IsSelected = True

        ' The TreeView itself carries no node data context. So the click closes the drop-down
        ' without committing, even though Veg is selected.
        Mouse.Click(Descendant(Of TreeView)(combo))

        Assert.Null(combo.SelectedItem)
        Assert.False(combo.IsDropDownOpen)
    End Sub

    <Fact>
    Public Sub WhenTheTreeLoadsFocusGoesToTheSelectedItemElseTheFirst()
        Dim combo = ComboBoxOverTheTree()
        combo.SelectedItem = Pear
        combo.Focus()
        combo.IsDropDownOpen = True
        ' Runs queued dispatcher work, which includes the focus move made once the tree has
        ' loaded.
        Dispatcher.ProcessQueue()
        Assert.Same(TreeItem(combo, Fruit, Pear), FocusManager.GetFocusedElement())

        Dim unselected = ComboBoxOverTheTree()
        unselected.Focus()
        unselected.IsDropDownOpen = True
        Dispatcher.ProcessQueue()
        ' With nothing selected, focus goes to the first root, Fruit.
        Assert.Same(TreeItem(unselected, Fruit), FocusManager.GetFocusedElement())
    End Sub

    <Fact>
    Public Sub WhenTheTreeLoadsFocusStaysOnTheControlForAnItemNotAmongItsItems()
        Dim combo = ComboBoxOverTheTree()
        ' Leek is in the tree but not in ItemsSource, so no tree item takes focus and it stays on
        ' the combo box.
        combo.SelectedItem = Leek
        combo.Focus()

        combo.IsDropDownOpen = True
        Dispatcher.ProcessQueue()

        Assert.Same(combo, FocusManager.GetFocusedElement())
    End Sub

    <Fact>
    Public Sub ATemplateWithoutTheTreeThrowsWhenApplied()
        ' Deleting the name leaves the control without its tree, which surfaces as a
        ' NullReferenceException.
        Assert.Throws(Of NullReferenceException)(Sub() ComboBoxOverTheTree(Markup.Replace("x:Name=""treeView""", "")))
    End Sub
End Class
