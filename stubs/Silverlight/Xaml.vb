' Stand-in for Silverlight's API (see README): a XAML loader that builds the markup's objects by
' reflection and throws on what it cannot resolve, and the application's resource lookup.
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Resources
Imports System.Xml.Linq

Namespace Global.System.Windows.Markup

    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class ContentPropertyAttribute
        Inherits Attribute

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
    End Class

    Public Class XamlParseException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public NotInheritable Class XamlReader
        Public Shared Function Load(xaml As String) As Object
            Dim names As New Dictionary(Of String, Object)
            Dim root = New XamlBuilder(names, Nothing).Create(XElement.Parse(xaml))
            Dim element = TryCast(root, FrameworkElement)
            If element IsNot Nothing Then element.NameScope = names
            Return root
        End Function
    End Class

    ''' <summary>
    ''' Builds objects from markup: the presentation namespace names this stand-in's elements,
    ''' "clr-namespace:N;assembly=A" the types of namespace N in assembly A. Attributes set public
    ''' properties, converting text or taking {TemplateBinding P} and {Binding P}; child elements are a
    ''' property's value (Type.Property) or the content. x:Name and x:Key are understood.
    ''' </summary>
    Friend NotInheritable Class XamlBuilder
        Private Const PresentationNamespace As String = "http://schemas.microsoft.com/winfx/2006/xaml/presentation"
        Private Const XamlNamespace As String = "http://schemas.microsoft.com/winfx/2006/xaml"
        Private Const ClrNamespace As String = "clr-namespace:"

        Private Shared ReadOnly PresentationTypes As Dictionary(Of String, Type) = GetType(XamlBuilder).Assembly.GetExportedTypes().
            Where(Function(t) t.Namespace = "System.Windows" OrElse t.Namespace = "System.Windows.Controls" OrElse t.Namespace = "System.Windows.Controls.Primitives").
            ToDictionary(Function(t) t.Name)

        Private ReadOnly names As Dictionary(Of String, Object)
        Private ReadOnly templatedParent As Control

        Friend Sub New(names As Dictionary(Of String, Object), templatedParent As Control)
            Me.names = names
            Me.templatedParent = templatedParent
        End Sub

        Friend Function Create(element As XElement) As Object
            Dim instance = Activator.CreateInstance(ResolveType(element.Name))
            Apply(instance, element, False)
            Return instance
        End Function

        ''' <summary>Sets the element's attributes and children on instance; x:Class only where allowed.</summary>
        Friend Sub Apply(instance As Object, element As XElement, allowClass As Boolean)
            For Each attribute In element.Attributes()
                If attribute.IsNamespaceDeclaration Then
                    If attribute.Value.StartsWith(ClrNamespace) Then ClrType(attribute.Value, Nothing)
                ElseIf attribute.Name.NamespaceName = XamlNamespace Then
                    SetDirective(instance, attribute, allowClass)
                ElseIf attribute.Name.Namespace = XNamespace.None Then
                    SetProperty(instance, attribute.Name.LocalName, attribute.Value)
                Else
                    Throw New XamlParseException("Unknown attribute " & attribute.Name.ToString())
                End If
            Next
            Dim template = TryCast(instance, FrameworkTemplate)
            If template IsNot Nothing Then
                template.Content = element.Elements().SingleOrDefault()
                Return
            End If
            Dim content As New List(Of Object)
            For Each node In element.Nodes()
                Dim child = TryCast(node, XElement)
                If child Is Nothing Then
                    Dim text = TryCast(node, XText)?.Value.Trim()
                    If Not String.IsNullOrEmpty(text) Then content.Add(text)
                ElseIf child.Name.LocalName.Contains("."c) Then
                    ' A property element must hold exactly one child, which becomes the property's
                    ' value, and Single throws on more. Silverlight also accepts several children
                    ' for a collection property and adds each of them.
                    SetProperty(instance, child.Name.LocalName.Substring(child.Name.LocalName.IndexOf("."c) + 1), Create(child.Elements().Single()))
                Else
                    content.Add(Create(child))
                End If
            Next
            If content.Count > 0 Then AddContent(instance, content)
        End Sub

        Private Sub SetDirective(instance As Object, directive As XAttribute, allowClass As Boolean)
            Select Case directive.Name.LocalName
                Case "Name"
                    Dim element = TryCast(instance, FrameworkElement)
                    If element IsNot Nothing Then element.Name = directive.Value
                    names.Add(directive.Value, instance)
                Case "Key"
                    ' A key names an entry of a dictionary; no markup here is held in one.
                Case Else
                    If Not (allowClass AndAlso directive.Name.LocalName = "Class") Then
                        Throw New XamlParseException("x:" & directive.Name.LocalName & " is not allowed here")
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Only public CLR properties named as they stand are set. An attached property such as
        ''' Grid.Row finds no property and throws here, though Silverlight accepts it.
        ''' </summary>
        Private Sub SetProperty(instance As Object, name As String, value As Object)
            Dim target = instance.GetType().GetProperty(name, BindingFlags.Public Or BindingFlags.Instance)
            If target Is Nothing OrElse Not target.CanWrite Then
                Throw New XamlParseException("Unknown property " & name & " on " & instance.GetType().Name)
            End If
            Dim text = TryCast(value, String)
            If text Is Nothing OrElse Not text.StartsWith("{") Then
                target.SetValue(instance, If(text Is Nothing, value, ConvertText(text, target.PropertyType)))
                Return
            End If
            ' Only the forms {Binding P} and {TemplateBinding P}, with one space between, are
            ' read. {Binding}, {Binding Path=P}, {StaticResource K} and any further option throw
            ' here, though Silverlight reads them.
            Dim extension = text.Trim("{"c, "}"c).Split(" "c)
            If extension.Length = 2 AndAlso extension(0) = "Binding" Then
                target.SetValue(instance, New Binding(extension(1)))
            ElseIf extension.Length = 2 AndAlso extension(0) = "TemplateBinding" AndAlso templatedParent IsNot Nothing Then
                Dim source = DependencyProperty.Find(templatedParent.GetType(), extension(1))
                If source Is Nothing Then Throw New XamlParseException("Unknown property " & extension(1) & " on " & templatedParent.GetType().Name)
                templatedParent.BindTemplate(source, Sub(v) target.SetValue(instance, v))
            Else
                Throw New XamlParseException("Unknown markup extension " & text)
            End If
        End Sub

        Private Shared Function ConvertText(text As String, type As Type) As Object
            If type Is GetType(String) OrElse type Is GetType(Object) Then Return text
            If type.IsEnum Then Return [Enum].Parse(type, text)
            ' Text converts only to enums or IConvertible types, read with the invariant culture.
            ' Text that Silverlight turns into a brush, a thickness or another type through its
            ' converters throws here.
            If GetType(IConvertible).IsAssignableFrom(type) Then Return Convert.ChangeType(text, type, CultureInfo.InvariantCulture)
            Throw New XamlParseException("Cannot convert """ & text & """ to " & type.Name)
        End Function

        ''' <summary>Adds the content to the type's content property: to the collection it holds, or as its value.</summary>
        Private Shared Sub AddContent(instance As Object, content As List(Of Object))
            Dim attribute = instance.GetType().GetCustomAttribute(Of ContentPropertyAttribute)(True)
            If attribute Is Nothing Then Throw New XamlParseException(instance.GetType().Name & " takes no content")
            Dim target = instance.GetType().GetProperty(attribute.Name)
            If Not target.CanWrite Then
                Dim collection = DirectCast(target.GetValue(instance), IList)
                For Each item In content
                    collection.Add(item)
                Next
            ElseIf content.Count = 1 Then
                target.SetValue(instance, content(0))
            Else
                Throw New XamlParseException(instance.GetType().Name & " takes one child")
            End If
        End Sub

        Private Shared Function ResolveType(name As XName) As Type
            Dim type As Type = Nothing
            If name.NamespaceName = PresentationNamespace Then
                PresentationTypes.TryGetValue(name.LocalName, type)
            ElseIf name.NamespaceName.StartsWith(ClrNamespace) Then
                type = ClrType(name.NamespaceName, name.LocalName)
            End If
            If type Is Nothing Then Throw New XamlParseException("Unknown element " & name.ToString())
            Return type
        End Function

        ''' <summary>
        ''' The type of that name in "clr-namespace:N;assembly=A", or Nothing; throws where the namespace names
        ''' no assembly, or one that holds no type of namespace N.
        ''' </summary>
        Private Shared Function ClrType(namespaceName As String, typeName As String) As Type
            Dim parts = namespaceName.Substring(ClrNamespace.Length).Split(";"c)
            If parts.Length <> 2 OrElse Not parts(1).StartsWith("assembly=") Then
                Throw New XamlParseException("The namespace " & namespaceName & " names no assembly")
            End If
            Dim types = Assembly.Load(parts(1).Substring("assembly=".Length)).GetTypes().Where(Function(t) t.Namespace = parts(0)).ToList()
            If types.Count = 0 Then Throw New XamlParseException("The namespace " & namespaceName & " holds no types")
            Return types.FirstOrDefault(Function(t) t.Name = typeName)
        End Function
    End Class

End Namespace

Namespace Global.System.Windows.Resources

    Public NotInheritable Class StreamResourceInfo
        Friend Sub New(stream As Stream)
            Me.Stream = stream
        End Sub

        Public ReadOnly Property Stream As Stream
    End Class

End Namespace

Namespace Global.System.Windows

    Public Class Application
        Private Const ComponentMarker As String = ";component/"

        ''' <summary>
        ''' "/Assembly;component/path" is that assembly's embedded resource of that path; any other relative
        ''' path is a file of the program's folder (the content of the application package). Nothing where
        ''' there is none.
        ''' </summary>
        Public Shared Function GetResourceStream(uriResource As Uri) As StreamResourceInfo
            Dim location = uriResource.OriginalString
            Dim marker = location.IndexOf(ComponentMarker)
            If location.StartsWith("/") AndAlso marker > 0 Then
                Dim owner = Assembly.Load(location.Substring(1, marker - 1))
                Dim resourcePath = location.Substring(marker + ComponentMarker.Length)
                Dim resourceName = owner.GetManifestResourceNames().FirstOrDefault(Function(n) String.Equals(n.Replace("\"c, "/"c), resourcePath, StringComparison.OrdinalIgnoreCase))
                Return If(resourceName Is Nothing, Nothing, New StreamResourceInfo(owner.GetManifestResourceStream(resourceName)))
            End If
            Dim fileName = Path.Combine(AppContext.BaseDirectory, location.TrimStart("/"c))
            Return If(File.Exists(fileName), New StreamResourceInfo(File.OpenRead(fileName)), Nothing)
        End Function

        ''' <summary>Applies the markup of the resource to the component, whose names it then finds.</summary>
        Public Shared Sub LoadComponent(component As Object, resourceLocator As Uri)
            Dim resource = GetResourceStream(resourceLocator)
            If resource Is Nothing Then Throw New IOException("No resource at " & resourceLocator.OriginalString)
            Dim root As XElement
            Using stream = resource.Stream
                root = XElement.Load(stream)
            End Using
            Dim names As New Dictionary(Of String, Object)
            Call New Markup.XamlBuilder(names, Nothing).Apply(component, root, True)
            DirectCast(component, FrameworkElement).NameScope = names
        End Sub
    End Class

End Namespace
