' Stand-in for Silverlight's API (see README): the controls the filter library uses and its markup holds, items and
' their containers, templates and popups. No layout, drawing, styles or themes.
Imports System.Collections.ObjectModel
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Xml.Linq

Namespace Global.System.Windows

    ''' <summary>Markup kept to be built later: a template's content.</summary>
    Public MustInherit Class FrameworkTemplate
        Friend Content As XElement
    End Class

    Public Class DataTemplate
        Inherits FrameworkTemplate
    End Class

    ''' <summary>An item template whose ItemsSource binding gives each item's child items.</summary>
    Public Class HierarchicalDataTemplate
        Inherits DataTemplate

        Public Property ItemsSource As Binding
    End Class

End Namespace

Namespace Global.System.Windows.Data

    Public Class Binding
        Public Sub New(path As String)
            Me.Path = path
        End Sub

        Public Property Path As String

        ''' <summary>The source's property named by Path, or Nothing where it has none.</summary>
        Friend Function GetValue(source As Object) As Object
            Return source?.GetType().GetProperty(Path)?.GetValue(source)
        End Function
    End Class

End Namespace

Namespace Global.System.Windows.Controls

    ''' <summary>A collection that tells its owner of each item added, and of clearing (with Nothing).</summary>
    Public MustInherit Class PresentationFrameworkCollection(Of T)
        Inherits Collection(Of T)

        Private ReadOnly changed As Action(Of T)

        Friend Sub New(changed As Action(Of T))
            Me.changed = changed
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            changed(item)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            ' Only adding and clearing reach the owner here. Clearing a UIElementCollection passes
            ' Nothing, which Adopt ignores, so the removed children keep their parents. Remove and
            ' an indexed set don't reach the owner at all. Silverlight unparents the elements it
            ' removes.
            changed(Nothing)
        End Sub
    End Class

    Public NotInheritable Class UIElementCollection
        Inherits PresentationFrameworkCollection(Of UIElement)

        Friend Sub New(owner As UIElement)
            ' An element that already has a parent is moved here without complaint, while
            ' Silverlight throws when an element that is already the child of another element is
            ' added.
            MyBase.New(Sub(item) owner.Adopt(item, True))
        End Sub
    End Class

    <ContentProperty("Children")>
    Public MustInherit Class Panel
        Inherits FrameworkElement

        Protected Sub New()
            Children = New UIElementCollection(Me)
        End Sub

        Public ReadOnly Property Children As UIElementCollection
    End Class

    Public Class Grid
        Inherits Panel
    End Class

    Public NotInheritable Class ControlTemplate
        Inherits FrameworkTemplate

        ''' <summary>Builds the template's content for the control, its names going into names.</summary>
        Friend Function LoadContent(templatedParent As Control, names As Dictionary(Of String, Object)) As Object
            Return New XamlBuilder(names, templatedParent).Create(Content)
        End Function
    End Class

    Public Class Control
        Inherits FrameworkElement

        Private templateParts As Dictionary(Of String, Object)

        Public Property Template As ControlTemplate

        ''' <summary>Builds the template as this control's visual child, once, then runs OnApplyTemplate.</summary>
        Public Function ApplyTemplate() As Boolean
            If Template Is Nothing OrElse templateParts IsNot Nothing Then Return False
            templateParts = New Dictionary(Of String, Object)
            Adopt(Template.LoadContent(Me, templateParts), False)
            OnApplyTemplate()
            Return True
        End Function

        Protected Function GetTemplateChild(childName As String) As DependencyObject
            Dim part As Object = Nothing
            templateParts?.TryGetValue(childName, part)
            Return TryCast(part, DependencyObject)
        End Function

        Public Function Focus() As Boolean
            ' Focus always succeeds here, whether or not the control is enabled, visible or a tab
            ' stop. Silverlight's Focus returns False and leaves the focus where it was when the
            ' control cannot take it.
            FocusManager.FocusedElement = Me
            Return True
        End Function
    End Class

    <ContentProperty("Content")>
    Public Class ContentControl
        Inherits Control

        Private contentValue As Object

        Public Property Content As Object
            Get
                Return contentValue
            End Get
            Set(value As Object)
                contentValue = value
                Adopt(value, True)
            End Set
        End Property
    End Class

    Public Class UserControl
        Inherits ContentControl
    End Class

    Public Class Button
        Inherits ContentControl
    End Class

    Public NotInheritable Class ItemCollection
        Inherits PresentationFrameworkCollection(Of Object)

        Friend Sub New(owner As ItemsControl)
            MyBase.New(Sub(item) owner.GenerateContainers())
        End Sub
    End Class

    Public NotInheritable Class ItemContainerGenerator
        Friend ReadOnly Items As New List(Of Object)
        Friend ReadOnly Containers As New List(Of UIElement)

        Public Function ContainerFromItem(item As Object) As DependencyObject
            Dim index = Items.IndexOf(item)
            Return If(index < 0, Nothing, Containers(index))
        End Function
    End Class

    <ContentProperty("Items")>
    Public Class ItemsControl
        Inherits Control

        Private itemsSourceValue As IEnumerable
        Private itemTemplateValue As DataTemplate

        Public Sub New()
            Items = New ItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As ItemCollection

        Public ReadOnly Property ItemContainerGenerator As New ItemContainerGenerator()

        Public Property ItemsSource As IEnumerable
            Get
                Return itemsSourceValue
            End Get
            Set(value As IEnumerable)
                ' The source's items are copied into Items once, so later changes to a source that
                ' raises collection change notifications are not followed. Items also stays
                ' writable here, while Silverlight tracks the source and throws on changes made to
                ' Items while ItemsSource is set.
                itemsSourceValue = value
                Items.Clear()
                For Each item In If(value, Array.Empty(Of Object)())
                    Items.Add(item)
                Next
            End Set
        End Property

        Public Property ItemTemplate As DataTemplate
            Get
                Return itemTemplateValue
            End Get
            Set(value As DataTemplate)
                itemTemplateValue = value
                GenerateContainers()
            End Set
        End Property

        ''' <summary>The container an item is shown in, or Nothing where the control makes none.</summary>
        Friend Overridable Function ContainerFor(item As Object) As UIElement
            ' A plain ItemsControl or ComboBox makes no containers here, so its ContainerFromItem
            ' gives Nothing. Silverlight generates a container for each item, such as a
            ' ComboBoxItem in a combo box.
            Return Nothing
        End Function

        ''' <summary>Makes a container, a visual child of this control, for each item.</summary>
        Friend Sub GenerateContainers()
            For Each container In ItemContainerGenerator.Containers
                VisualChildren.Remove(container)
            Next
            ItemContainerGenerator.Items.Clear()
            ItemContainerGenerator.Containers.Clear()
            For Each item In Items
                Dim container = ContainerFor(item)
                If container IsNot Nothing Then
                    ItemContainerGenerator.Items.Add(item)
                    ItemContainerGenerator.Containers.Add(container)
                    Adopt(container, False)
                End If
            Next
        End Sub
    End Class

    Public Class ComboBox
        Inherits ItemsControl

        Public Shared ReadOnly IsDropDownOpenProperty As DependencyProperty = DependencyProperty.Register("IsDropDownOpen", GetType(Boolean), GetType(ComboBox), Nothing)

        Public Property IsDropDownOpen As Boolean
            Get
                Return CBool(GetValue(IsDropDownOpenProperty))
            End Get
            Set(value As Boolean)
                SetValue(IsDropDownOpenProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' SelectedItem is a plain property here, so setting it raises no SelectionChanged, unlike
        ''' Silverlight's dependency property.
        ''' </summary>
        Public Property SelectedItem As Object

        ''' <summary>The item shown in the closed combo box: the selected one.</summary>
        Public ReadOnly Property SelectionBoxItem As Object
            Get
                Return SelectedItem
            End Get
        End Property
    End Class

    Public Class TreeView
        Inherits ItemsControl

        Friend SelectedContainer As TreeViewItem

        Public ReadOnly Property SelectedItem As Object
            Get
                Return SelectedContainer?.Item
            End Get
        End Property

        Friend Overrides Function ContainerFor(item As Object) As UIElement
            Return TreeViewItem.CreateContainer(item, ItemTemplate)
        End Function

        Friend Sub SelectContainer(container As TreeViewItem)
            Dim previous = SelectedContainer
            SelectedContainer = container
            If previous IsNot Nothing AndAlso previous IsNot container Then previous.IsSelected = False
        End Sub
    End Class

    Public Class TreeViewItem
        Inherits ItemsControl

        Private isSelectedValue As Boolean
        Friend Item As Object

        ''' <summary>Selecting a tree item makes its item the tree's selected item.</summary>
        Public Property IsSelected As Boolean
            Get
                Return isSelectedValue
            End Get
            Set(value As Boolean)
                isSelectedValue = value
                Dim tree = VisualParent
                While tree IsNot Nothing AndAlso TypeOf tree IsNot TreeView
                    tree = tree.VisualParent
                End While
                If tree Is Nothing Then Return
                If value Then
                    DirectCast(tree, TreeView).SelectContainer(Me)
                ElseIf DirectCast(tree, TreeView).SelectedContainer Is Me Then
                    DirectCast(tree, TreeView).SelectContainer(Nothing)
                End If
            End Set
        End Property

        Friend Overrides Function ContainerFor(item As Object) As UIElement
            Return CreateContainer(item, ItemTemplate)
        End Function

        ''' <summary>
        ''' A tree item is its own container; any other item gets a new one holding it as its data context,
        ''' with child items from a hierarchical template's binding.
        ''' </summary>
        Friend Shared Function CreateContainer(item As Object, template As DataTemplate) As TreeViewItem
            Dim container = TryCast(item, TreeViewItem)
            If container Is Nothing Then
                container = New TreeViewItem With {.DataContext = item}
                Dim hierarchical = TryCast(template, HierarchicalDataTemplate)
                If hierarchical?.ItemsSource IsNot Nothing Then
                    container.ItemTemplate = hierarchical
                    container.ItemsSource = CType(hierarchical.ItemsSource.GetValue(item), IEnumerable)
                End If
            End If
            container.Item = item
            Return container
        End Function

        ''' <summary>A click on a tree item selects and focuses it, and marks the click handled.</summary>
        Friend Overrides Sub OnRoutedEvent(routedEvent As RoutedEvent, e As RoutedEventArgs)
            If routedEvent Is MouseLeftButtonUpEvent Then
                IsSelected = True
                Focus()
                e.Handled = True
            End If
        End Sub
    End Class

End Namespace

Namespace Global.System.Windows.Controls.Primitives

    <ContentProperty("Child")>
    Public NotInheritable Class Popup
        Inherits FrameworkElement

        Private childValue As UIElement
        Private isOpenValue As Boolean

        Public Property Child As UIElement
            Get
                Return childValue
            End Get
            Set(value As UIElement)
                childValue = value
                Adopt(value, True)
            End Set
        End Property

        ''' <summary>Opening the popup puts its child in the live tree, which raises the child's Loaded.</summary>
        Public Property IsOpen As Boolean
            Get
                Return isOpenValue
            End Get
            Set(value As Boolean)
                Dim opening = value AndAlso Not isOpenValue
                isOpenValue = value
                If opening Then TryCast(childValue, FrameworkElement)?.RaiseLoaded()
            End Set
        End Property
    End Class

End Namespace
