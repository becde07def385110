' Stand-in for Silverlight's API (see README): elements with name, parents, data context, visibility,
' focus and the events the filter library handles, and calls that raise pointer and key input as a device would.
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Windows.Input

Namespace Global.System.Windows

    Public Enum Visibility
        Visible
        Collapsed
    End Enum

    Public NotInheritable Class RoutedEvent
        Friend Sub New()
        End Sub
    End Class

    Public Class RoutedEventArgs
        Friend Sub New(originalSource As Object)
            Me.OriginalSource = originalSource
        End Sub

        Public ReadOnly Property OriginalSource As Object
        Public Property Handled As Boolean
    End Class

    Public Delegate Sub RoutedEventHandler(sender As Object, e As RoutedEventArgs)

    Public Class UIElement
        Inherits DependencyObject

        Public Shared ReadOnly MouseLeftButtonUpEvent As New RoutedEvent()
        Public Shared ReadOnly KeyDownEvent As New RoutedEvent()

        Private ReadOnly handlers As New List(Of (RoutedEvent As RoutedEvent, Handler As [Delegate], HandledEventsToo As Boolean))
        Friend VisualParent As UIElement
        Friend LogicalParent As UIElement
        Friend ReadOnly VisualChildren As New List(Of UIElement)

        Public Property Visibility As Visibility

        Public Event MouseEnter As MouseEventHandler
        Public Event MouseLeave As MouseEventHandler

        Public Custom Event KeyDown As KeyEventHandler
            AddHandler(value As KeyEventHandler)
                Me.AddHandler(KeyDownEvent, value, False)
            End AddHandler
            RemoveHandler(value As KeyEventHandler)
                Me.RemoveHandler(KeyDownEvent, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As KeyEventArgs)
            End RaiseEvent
        End Event

        Public Sub [AddHandler](routedEvent As RoutedEvent, handler As [Delegate], handledEventsToo As Boolean)
            handlers.Add((routedEvent, handler, handledEventsToo))
        End Sub

        Public Sub [RemoveHandler](routedEvent As RoutedEvent, handler As [Delegate])
            handlers.RemoveAll(Function(h) h.RoutedEvent Is routedEvent AndAlso Object.Equals(h.Handler, handler))
        End Sub

        ''' <summary>
        ''' Raises a bubbling event from this element up through its visual parents: at each, the class's own
        ''' handling while the event is unhandled, then the handlers added for it (those added with
        ''' handledEventsToo even once it is handled).
        ''' </summary>
        Friend Sub RaiseRoutedEvent(routedEvent As RoutedEvent, e As RoutedEventArgs)
            Dim element = Me
            While element IsNot Nothing
                If Not e.Handled Then element.OnRoutedEvent(routedEvent, e)
                For Each h In element.handlers.Where(Function(x) x.RoutedEvent Is routedEvent).ToList()
                    If h.HandledEventsToo OrElse Not e.Handled Then
                        Try
                            h.Handler.DynamicInvoke(element, e)
                        Catch ex As TargetInvocationException
                            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                        End Try
                    End If
                Next
                element = element.VisualParent
            End While
        End Sub

        ''' <summary>The class's own handling of a routed event.</summary>
        Friend Overridable Sub OnRoutedEvent(routedEvent As RoutedEvent, e As RoutedEventArgs)
        End Sub

        Friend Sub RaiseMouseEnter()
            RaiseEvent MouseEnter(Me, New MouseEventArgs(Me))
        End Sub

        Friend Sub RaiseMouseLeave()
            RaiseEvent MouseLeave(Me, New MouseEventArgs(Me))
        End Sub

        ''' <summary>Makes child (when it is an element) a visual child of this one, and a logical child if asked.</summary>
        Friend Sub Adopt(child As Object, logical As Boolean)
            Dim element = TryCast(child, UIElement)
            If element Is Nothing Then Return
            element.VisualParent?.VisualChildren.Remove(element)
            element.VisualParent = Me
            VisualChildren.Add(element)
            If logical Then element.LogicalParent = Me
        End Sub
    End Class

    Public Class FrameworkElement
        Inherits UIElement

        Private dataContextValue As Object
        Private dataContextIsSet As Boolean
        Friend NameScope As Dictionary(Of String, Object)

        Public Property Name As String

        Public ReadOnly Property Parent As DependencyObject
            Get
                Return LogicalParent
            End Get
        End Property

        ''' <summary>The data context set on this element, or else its visual parent's.</summary>
        Public Property DataContext As Object
            Get
                If dataContextIsSet Then Return dataContextValue
                Dim parentElement = TryCast(VisualParent, FrameworkElement)
                Return If(parentElement Is Nothing, Nothing, parentElement.DataContext)
            End Get
            Set(value As Object)
                dataContextValue = value
                dataContextIsSet = True
            End Set
        End Property

        Public Event Loaded As RoutedEventHandler

        Friend Sub RaiseLoaded()
            RaiseEvent Loaded(Me, New RoutedEventArgs(Me))
        End Sub

        Public Overridable Sub OnApplyTemplate()
        End Sub

        ''' <summary>The element of that name in the name scope of the markup this element was loaded from.</summary>
        Public Function FindName(name As String) As Object
            Dim element As UIElement = Me
            While element IsNot Nothing
                Dim scope = TryCast(element, FrameworkElement)?.NameScope
                If scope IsNot Nothing Then
                    Dim found As Object = Nothing
                    scope.TryGetValue(name, found)
                    Return found
                End If
                element = If(element.LogicalParent, element.VisualParent)
            End While
            Return Nothing
        End Function
    End Class

End Namespace

Namespace Global.System.Windows.Input

    Public Enum Key
        Tab
        Enter
        Space
    End Enum

    Public Class MouseEventArgs
        Inherits RoutedEventArgs

        Friend Sub New(originalSource As Object)
            MyBase.New(originalSource)
        End Sub
    End Class

    Public NotInheritable Class MouseButtonEventArgs
        Inherits MouseEventArgs

        Friend Sub New(originalSource As Object)
            MyBase.New(originalSource)
        End Sub
    End Class

    Public NotInheritable Class KeyEventArgs
        Inherits RoutedEventArgs

        Friend Sub New(originalSource As Object, key As Key)
            MyBase.New(originalSource)
            Me.Key = key
        End Sub

        Public ReadOnly Property Key As Key
    End Class

    Public Delegate Sub MouseEventHandler(sender As Object, e As MouseEventArgs)
    Public Delegate Sub MouseButtonEventHandler(sender As Object, e As MouseButtonEventArgs)
    Public Delegate Sub KeyEventHandler(sender As Object, e As KeyEventArgs)

    Public NotInheritable Class FocusManager
        Friend Shared FocusedElement As Object

        Public Shared Function GetFocusedElement() As Object
            Return FocusedElement
        End Function
    End Class

    ''' <summary>The pointing device, a member of this stand-in only: raises what a real pointer raises.</summary>
    Public NotInheritable Class Mouse
        Private Shared over As New List(Of UIElement)

        ''' <summary>Moves the pointer over element and its parents (Nothing: over none), raising leave and enter.</summary>
        Public Shared Sub MoveTo(element As UIElement)
            Dim path As New List(Of UIElement)
            While element IsNot Nothing
                path.Insert(0, element)
                element = element.VisualParent
            End While
            For Each leaving In over.Except(path).Reverse()
                leaving.RaiseMouseLeave()
            Next
            For Each entering In path.Except(over)
                entering.RaiseMouseEnter()
            Next
            over = path
        End Sub

        ''' <summary>Releases the left button over element, raising its bubbling button-up event.</summary>
        Public Shared Function Click(element As UIElement) As MouseButtonEventArgs
            Dim e As New MouseButtonEventArgs(element)
            element.RaiseRoutedEvent(UIElement.MouseLeftButtonUpEvent, e)
            Return e
        End Function
    End Class

    ''' <summary>The keyboard, a member of this stand-in only: raises a key press at the focused element.</summary>
    Public NotInheritable Class Keyboard
        Public Shared Function Press(key As Key) As KeyEventArgs
            Dim target = DirectCast(FocusManager.GetFocusedElement(), UIElement)
            Dim e As New KeyEventArgs(target, key)
            target.RaiseRoutedEvent(UIElement.KeyDownEvent, e)
            Return e
        End Function
    End Class

End Namespace

Namespace Global.System.Windows.Media

    Public NotInheritable Class VisualTreeHelper
        Public Shared Function GetParent(reference As DependencyObject) As DependencyObject
            Return TryCast(reference, UIElement)?.VisualParent
        End Function

        Public Shared Function GetChildrenCount(reference As DependencyObject) As Integer
            Return DirectCast(reference, UIElement).VisualChildren.Count
        End Function

        Public Shared Function GetChild(reference As DependencyObject, childIndex As Integer) As DependencyObject
            Return DirectCast(reference, UIElement).VisualChildren(childIndex)
        End Function
    End Class

End Namespace
