Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media

Namespace FilterControls
Public Class TreeViewComboBox 
    Inherits ComboBox

    'HACK-- this code was taken from MS TechNet;  originally, we subclassed from ComboBox, which
    'unfortunately does not work well with mouse support of a TreeView.
    ' http://code.msdn.microsoft.com/vstudiotips/Ancestor-node-one-liner-46b21b8c

    Public Shared ReadOnly TreeItemsSourceProperty As DependencyProperty = DependencyProperty.Register("TreeItemsSource", GetType(IEnumerable), GetType(TreeViewComboBox), New PropertyMetadata(AddressOf TreeItemsSourceChanged))
    Public Shared ReadOnly TreeTemplateProperty As DependencyProperty = DependencyProperty.Register("TreeTemplate", GetType(HierarchicalDataTemplate), GetType(TreeViewComboBox), Nothing)

    Public Sub New()

    End Sub


    Public Property TreeItemsSource() As IEnumerable
        Get
            Return GetValue(TreeItemsSourceProperty)
        End Get
        Set(value As IEnumerable)
            SetValue(TreeItemsSourceProperty, value)
        End Set
    End Property
    Public Shared Sub TreeItemsSourceChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)

    End Sub
    Public Property TreeTemplate() As HierarchicalDataTemplate
        Get
            Return GetValue(TreeTemplateProperty)
        End Get
        Set(value As HierarchicalDataTemplate)
            SetValue(TreeTemplateProperty, value)
        End Set
    End Property

    ' IMPORTANT: When you change the ControlTemplate of the TreeViewComboBox you will 
    ' also have to change the following code to make this GetTemplate stuff work:
    Private WithEvents _treeView As TreeView
    Private WithEvents _popup As Popup

    Public Overrides Sub OnApplyTemplate()
        MyBase.OnApplyTemplate()

        ' The template must contain parts named exactly "treeView" (a TreeView) and "Popup" (a
        ' Popup). A missing "treeView" part makes the AddHandler call below throw. The handler is
        ' registered with handledEventsToo so it still runs after a TreeViewItem has marked the
        ' click handled.
        _treeView = CType(GetTemplateChild("treeView"), TreeView)
        _popup = CType(GetTemplateChild("Popup"), Popup)

        'To catch clicking on a node in the TreeView that don't change selection.
        _treeView.AddHandler(TreeView.MouseLeftButtonUpEvent, New MouseButtonEventHandler(AddressOf treeViewMouseLeftButtonUp), True)
    End Sub


    Private Sub _treeView_KeyDown(sender As Object, e As KeyEventArgs) Handles _treeView.KeyDown
        If IsDropDownOpen = True Then
            ' Enter and Space are marked handled and commit the choice. Tab commits without
            ' handling, so focus still moves to the next tab stop.
            If e.Key = System.Windows.Input.Key.Enter OrElse e.Key = System.Windows.Input.Key.Space Then
                ' To keep the tab-stop behavior in the TreeView, when the items is accepted
                e.Handled = True
                LeavingTreeView()
            ElseIf e.Key = System.Windows.Input.Key.Tab Then
                LeavingTreeView()
            End If
        End If
    End Sub

    Private Sub LeavingTreeView()
        ' The tree's selection is copied before closing, so a closed drop-down always shows what
        ' was chosen in the tree.
        SelectedItem = _treeView.SelectedItem
        IsDropDownOpen = False
    End Sub


    ' This method: When a user clicks an TreeViewItem inside the TreeView. If the 
    ' e.OriginalSource is the same as e.Source and same as the "DataContext" of the 
    ' FrameworkElement, then when User clicks on an TreeViewItem which is not 
    ' selectable, set the IsDropDownOpen to false. When User click on TreeViewItem 
    ' that is selected (in reality they're clicking on the title of that TreeViewItem which 
    ' in our case is its header) then the e.OriginalSource FE.DataContext
    ' is the TreeViewItem. But if a user clicks the edit portion of the TreeViewItem 
    ' The e.OriginalSource = e.Source = The FE.DataContext is not the TreeViewItem. 
    ' In this case, make sure the Ancestor does not have the name "Root" since we 
    ' knew when User clicks the Title which is the header to select the TreeViewItem, 
    ' then an ancestor of that FE named "Root" (HACK: Changes this with your treeView
    ' Root name) is hit and we do not want to close the DropDown
    Private Sub treeViewMouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        ' The cast throws if the click originated on something that is not a FrameworkElement.
        Dim f = CType(e.OriginalSource, FrameworkElement)
        ' A null DataContext closes the drop-down but leaves SelectedItem unchanged.
        If f.DataContext Is Nothing Then
            ' Be sure that the originalSource is NOT an TreeNode 
            'So that when User clicks on the edit portion of the TreeViewItem, then 
            ' we don't close the Drop Down.  
            'Instead, when User clicks on the Header of the TreeViewItem, then close the Drop Down
            ' and modify the Selection
            Me.IsDropDownOpen = False
        ElseIf GetAncestor(f).Name <> "Root" Then
            ' GetAncestor returns the topmost logical parent. Only clicks whose topmost parent is
            ' not named "Root" commit the selection.
            LeavingTreeView()
        End If
    End Sub

    ''' <summary>
    ''' Follows the logical Parent chain, not the visual tree. Returns f itself when it has no
    ''' parent, and throws if a parent is not a FrameworkElement.
    ''' </summary>
    Private Function GetAncestor(ByRef f As FrameworkElement) As FrameworkElement
        If f.Parent IsNot Nothing Then
            Return GetAncestor(CType(f.Parent, FrameworkElement))
        End If
        Return f
    End Function

    ''' <summary>
    ''' True when the focused element is this control or lies anywhere below it in the visual tree.
    ''' Returns False when nothing has focus.
    ''' </summary>
    Private Function HasFocus() As Boolean
        Dim focusedElement As DependencyObject = TryCast(Input.FocusManager.GetFocusedElement(), DependencyObject)
        Dim current As DependencyObject = focusedElement
        While current IsNot Nothing
            If Object.ReferenceEquals(current, Me) Then
                Return True
            End If
            current = VisualTreeHelper.GetParent(current)
        End While

        Return False
    End Function

    Private Sub SetFocusToTreeView()
        ' With nothing in the selection box, focus goes to the first top-level tree item. Nothing
        ' is focused in the tree if the tree is empty.
        If SelectionBoxItem Is Nothing Then
            SetFocusedTreeViewItem((From item In _treeView.Items).FirstOrDefault())
        Else
            SetFocusedTreeViewItem(SelectedItem)
        End If
    End Sub

    Private Sub SetFocusedTreeViewItem(item As Object)
        ' The item must be in this control's own Items. Otherwise focus is only pulled back to the
        ' combo box, and only if it was already inside it.
        If item Is Nothing OrElse Not Items.Contains(item) Then
            If HasFocus() Then
                Focus()
            End If
            Return
        End If

        If HasFocus() Then
            Dim treeviewItem As TreeViewItem = GetNestedItemContainer(item, _treeView.ItemContainerGenerator, _treeView.Items)
            ' Focus is queued on the dispatcher rather than set now. The tree itself is still
            ' focused when no container was found.
            _treeView.Dispatcher.BeginInvoke(Sub()
                                                 _treeView.Focus()
                                                 If treeviewItem IsNot Nothing Then
                                                     treeviewItem.Focus()
                                                 End If
                                             End Sub)
        End If
    End Sub

    ''' <summary>
    ''' Depth-first search through containers that already exist. Items under nodes whose containers
    ''' have not been generated are not found, and the result is Nothing.
    ''' </summary>
    Private Function GetNestedItemContainer(item As Object, ByRef itemContainerGenerator As ItemContainerGenerator, ByRef itemsCollection As ItemCollection) As TreeViewItem

        Dim container As TreeViewItem = CType(itemContainerGenerator.ContainerFromItem(item), TreeViewItem)
        If container Is Nothing Then
            For Each i As Object In itemsCollection
                Dim tvi As TreeViewItem = CType(itemContainerGenerator.ContainerFromItem(i), TreeViewItem)
                If tvi IsNot Nothing Then
                    Dim treeviewItem As TreeViewItem = GetNestedItemContainer(item, tvi.ItemContainerGenerator, tvi.Items)
                    If treeviewItem IsNot Nothing Then
                        Return treeviewItem
                    End If
                End If
            Next
            Return Nothing
        End If
        Return container
    End Function

    ''' <summary>
    ''' Fires when the popup's tree loads. Focus is moved into the tree only while the drop-down is
    ''' open.
    ''' </summary>
    Private Sub _treeView_Loaded(sender As Object, e As RoutedEventArgs) Handles _treeView.Loaded
        If IsDropDownOpen Then
            SetFocusToTreeView()
        End If
    End Sub
End Class
End Namespace
