Imports System.IO
Imports System.Linq
Imports System.Windows
Imports System.Windows.Markup
Imports System.Xml.Linq

Public NotInheritable Class ValidateXaml

    Private Class XamlElement
        Public Property Level As Integer
        Public Property Parent As XContainer
        Public Property Container As XContainer
        Public Property Previous As XNode
    End Class

    Private Shared ReadOnly Elements As New List(Of XamlElement)

    Private Sub New()

    End Sub

    ''' <summary>
    ''' Returns "No errors detected", a message naming the element (and if found the attribute)
    ''' whose removal lets the markup load, a parse-failure message, or "" when nothing could be
    ''' isolated.
    ''' </summary>
    Public Shared Function GetXamlErrors(documentPath As Uri, Optional updateXmlNs As Boolean = True) As String

        ' This line is outside the Try, so a missing resource fails here instead of returning a
        ' message.
        Dim reader As New StreamReader(Application.GetResourceStream(documentPath).Stream)
        Dim xdoc As XDocument = Nothing
        Try
            xdoc = XDocument.Parse(reader.ReadToEnd())
            Dim root As XElement = xdoc.Elements().First()
            Dim attr As XAttribute = root.FirstAttribute
            Dim classAttr As XAttribute = Nothing
            While attr IsNot Nothing
                Dim nextAttr As XAttribute = attr.NextAttribute
                If attr.Name.LocalName = "Class" Then
                    classAttr = attr
                End If
                ' Each xmlns declaration other than x and those already naming an assembly gets
                ' the caller's assembly appended. Example: "clr-namespace:Foo" becomes
                ' "clr-namespace:Foo;assembly=MyLib".
                If updateXmlNs AndAlso attr.Name.NamespaceName.ToLower() = "http://www.w3.org/2000/xmlns/" _
                  AndAlso Not attr.Value.Contains("assembly=") _
                  AndAlso attr.Name.LocalName <> "x" Then
                    attr.Remove()
                    ' assumes the root is contained in the assembly of the filter builder control.
                    Dim assemblyName As String = System.Reflection.Assembly.GetCallingAssembly().FullName
                    ' Keeps the simple name before the first comma. "MyLib, Version=...,
                    ' Culture=neutral" gives "MyLib".
                    assemblyName = assemblyName.Substring(0, assemblyName.IndexOf(","c))
                    Dim oldNamespace As XNamespace = attr.Value
                    attr.Value = attr.Value & ";assembly=" & assemblyName
                    root.Add(attr)
                    ' The elements written with that prefix move to the namespace it now declares.
                    For Each element In root.DescendantsAndSelf().Where(Function(e) e.Name.Namespace = oldNamespace)
                        element.Name = XName.Get(element.Name.LocalName, attr.Value)
                    Next
                End If
                attr = nextAttr
            End While
            ' x:Class is dropped so the markup is loaded as loose XAML without its code-behind
            ' class.
            If classAttr IsNot Nothing Then
                classAttr.Remove()
            End If
        Catch
            Return "Xaml not well formed, could not parse as XML"
        Finally
            reader.Dispose()
        End Try

        Try
            ' attempt to parse the control to see if it is well formed for WPF.
            XamlReader.Load(xdoc.ToString())
            Return "No errors detected"
        Catch
        End Try

        Try
            ' Attempt brute force approach to remove the XAML that is causing the problem.
            ' Like throwing spaghetti at the wall, assume it is one of the control elements since
            ' they are designed to be replaceable.  Put all the elements into a list so that 
            ' they can be 'tried' and removed if necessary.

            Elements.Clear()
            RecurseBuildElements(Nothing, xdoc)
            ' Level is the count of descendant elements (leaves are 0). The loop stops below the
            ' document's own level, so the document node is never removed. Elements with fewer
            ' descendants are tried first.
            Dim maxLevel As Integer = Elements.Max(Function(v) v.Level)
            For level As Integer = 0 To maxLevel - 1
                Dim lvl As Integer = level
                Dim elementsToRemove As List(Of XamlElement) = Elements.Where(Function(e) e.Level = lvl).ToList()
                For Each removeNode In elementsToRemove
                    ' If loading succeeds with this element removed, it holds the error. The
                    ' element is put back before its attributes are probed.
                    removeNode.Container.Remove()
                    Try
                        XamlReader.Load(xdoc.ToString())
                        Dim sourceXaml = removeNode.Container.ToString()
                        AddBack(removeNode)

                        Dim removeElement As XElement = TryCast(removeNode.Container, XElement)
                        If removeElement IsNot Nothing Then
                            ' Attributes removed on failed attempts stay removed. The one reported
                            ' is the first whose removal, together with the earlier ones, lets the
                            ' markup load.
                            For Each attr In removeElement.Attributes().ToList()
                                Try
                                    attr.Remove()
                                    XamlReader.Load(xdoc.ToString())
                                    Return "Error detected in: " & vbLf & vbLf & sourceXaml & vbLf & vbLf & "Attribute: " & attr.ToString()
                                Catch
                                End Try
                            Next
                        End If
                        Return "Error found in:" & vbLf & vbLf & sourceXaml
                    Catch
                    End Try
                    ' Restores the element to its original position before the next candidate is
                    ' tried.
                    AddBack(removeNode)
                Next
            Next
        Catch
        End Try

        ' Couldn't figure out anything.  This might be something more complicated, so just let the designer show the error.
        Return ""
    End Function

    ''' <summary>
    ''' Reinserts after the recorded previous sibling, or as first child when there was none. The
    ''' sibling must still be in the document.
    ''' </summary>
    Private Shared Sub AddBack(node As XamlElement)
        If node.Previous IsNot Nothing Then
            node.Previous.AddAfterSelf(node.Container)
        Else
            node.Parent.AddFirst(node.Container)
        End If
    End Sub

    Private Shared Function RecurseBuildElements(parent As XContainer, container As XContainer) As Integer
        ' The previous sibling is captured before anything is removed, which is what AddBack
        ' relies on.
        Dim xe As New XamlElement With {.Container = container, .Parent = parent, .Previous = container.PreviousNode}
        Elements.Add(xe)
        Dim descendantCount As Integer = (From desc In container.Elements() Select RecurseBuildElements(container, desc)).Sum()

        xe.Level = descendantCount
        Return descendantCount + 1
    End Function
End Class
