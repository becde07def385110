' Stand-in for Silverlight's API (see README): dependency properties with their change callbacks, and
' the UI thread's dispatcher.
Imports System.Reflection

Namespace Global.System.Windows

    Public Delegate Sub PropertyChangedCallback(d As DependencyObject, e As DependencyPropertyChangedEventArgs)

    Public Class PropertyMetadata
        Friend ReadOnly Callback As PropertyChangedCallback

        Public Sub New(propertyChangedCallback As PropertyChangedCallback)
            Callback = propertyChangedCallback
        End Sub
    End Class

    Public NotInheritable Class DependencyPropertyChangedEventArgs
        Friend Sub New([property] As DependencyProperty, oldValue As Object, newValue As Object)
            Me.Property = [property]
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub

        Public ReadOnly Property [Property] As DependencyProperty
        Public ReadOnly Property OldValue As Object
        Public ReadOnly Property NewValue As Object
    End Class

    Public NotInheritable Class DependencyProperty
        Friend ReadOnly PropertyType As Type
        Friend ReadOnly Metadata As PropertyMetadata

        Private Sub New(propertyType As Type, metadata As PropertyMetadata)
            Me.PropertyType = propertyType
            Me.Metadata = metadata
        End Sub

        Public Shared Function Register(name As String, propertyType As Type, ownerType As Type, typeMetadata As PropertyMetadata) As DependencyProperty
            Return New DependencyProperty(propertyType, typeMetadata)
        End Function

        ''' <summary>The value of a property that was never set: its type's default.</summary>
        Friend ReadOnly Property DefaultValue As Object
            Get
                Return If(PropertyType.IsValueType, Activator.CreateInstance(PropertyType), Nothing)
            End Get
        End Property

        ''' <summary>The property that the type (or a base) registered as name, by its static field.</summary>
        Friend Shared Function Find(ownerType As Type, name As String) As DependencyProperty
            Dim field = ownerType.GetField(name & "Property", BindingFlags.Public Or BindingFlags.Static Or BindingFlags.FlattenHierarchy)
            Return If(field Is Nothing, Nothing, TryCast(field.GetValue(Nothing), DependencyProperty))
        End Function
    End Class

    Public Class DependencyObject
        Private ReadOnly values As New Dictionary(Of DependencyProperty, Object)
        Private ReadOnly followers As New List(Of KeyValuePair(Of DependencyProperty, Action(Of Object)))

        Public ReadOnly Property Dispatcher As Threading.Dispatcher
            Get
                Return Threading.Dispatcher.Current
            End Get
        End Property

        Public Function GetValue(dp As DependencyProperty) As Object
            Dim value As Object = Nothing
            Return If(values.TryGetValue(dp, value), value, dp.DefaultValue)
        End Function

        ''' <summary>Stores the value; on a change, runs the property's callback and updates what follows it.</summary>
        Public Sub SetValue(dp As DependencyProperty, value As Object)
            Dim oldValue = GetValue(dp)
            values(dp) = value
            If Object.Equals(oldValue, value) Then Return
            If dp.Metadata IsNot Nothing AndAlso dp.Metadata.Callback IsNot Nothing Then
                dp.Metadata.Callback(Me, New DependencyPropertyChangedEventArgs(dp, oldValue, value))
            End If
            For Each follower In followers.Where(Function(f) f.Key Is dp).ToList()
                follower.Value.Invoke(value)
            Next
        End Sub

        ''' <summary>Hands the property's value to setter now and after each change: a template binding.</summary>
        Friend Sub BindTemplate(dp As DependencyProperty, setter As Action(Of Object))
            setter(GetValue(dp))
            followers.Add(New KeyValuePair(Of DependencyProperty, Action(Of Object))(dp, setter))
        End Sub
    End Class

End Namespace

Namespace Global.System.Windows.Threading

    ''' <summary>
    ''' The UI thread's dispatcher. BeginInvoke queues a call; ProcessQueue, a member of this stand-in only,
    ''' runs the queued calls the way the thread's message loop does once the current work is done.
    ''' </summary>
    Public NotInheritable Class Dispatcher
        Friend Shared ReadOnly Current As New Dispatcher()
        Private Shared ReadOnly queue As New Queue(Of Action)

        Private Sub New()
        End Sub

        Public Sub BeginInvoke(a As Action)
            queue.Enqueue(a)
        End Sub

        Public Shared Sub ProcessQueue()
            While queue.Count > 0
                queue.Dequeue().Invoke()
            End While
        End Sub
    End Class

End Namespace
