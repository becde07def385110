Imports LightSwitchFilter.Client
Imports Xunit

' Two namespaces of this assembly, for markup that declares them, and uses one, without naming an assembly.
Namespace Widgets
    ''' <summary>
    ''' A Control, so markup can use it as an element.
    ''' </summary>
    Public Class Knob
        Inherits System.Windows.Controls.Control
    End Class
End Namespace

Namespace Gauges
    Public Class Dial
    End Class
End Namespace

Public Class ValidateXamlTests
    ''' <summary>
    ''' Relative component URI for a XAML file embedded in this test assembly under its Xaml folder.
    ''' </summary>
    Private Shared Function Resource(name As String) As Uri
        Return New Uri("/LightSwitchFilterClient.Tests;component/Xaml/" & name, UriKind.Relative)
    End Function

    <Fact>
    Public Sub MarkupThatLoadsHasNoErrors()
        Assert.Equal("No errors detected", ValidateXaml.GetXamlErrors(Resource("Loads.xaml")))
    End Sub

    <Fact>
    Public Sub AnUnknownAttributeIsNamedWithItsElement()
        Dim answer = ValidateXaml.GetXamlErrors(Resource("UnknownAttribute.xaml"))

        ' The report quotes the offending element's opening tag and ends with the rejected
        ' attribute. Its header reads "Error detected in:" with a trailing space.
        Assert.StartsWith("Error detected in: " & vbLf & vbLf & "<Button Content=""OK"" Colour=""Red""", answer)
        Assert.EndsWith(vbLf & vbLf & "Attribute: Colour=""Red""", answer)
    End Sub

    <Fact>
    Public Sub AnUnknownElementIsNamed()
        ' The unknown-element header differs from the attribute one: "Error found in:" with no
        ' space before the line breaks.
        Assert.StartsWith("Error found in:" & vbLf & vbLf & "<Gadget ", ValidateXaml.GetXamlErrors(Resource("UnknownElement.xaml")))
    End Sub

    <Fact>
    Public Sub BrokenXmlIsReportedAsNotWellFormed()
        Assert.Equal("Xaml not well formed, could not parse as XML", ValidateXaml.GetXamlErrors(Resource("NotWellFormed.xaml")))
    End Sub

    <Fact>
    Public Sub NothingIsNamedWhenNoElementsRemovalLetsTheMarkupLoad()
        ' When removing elements never lets the markup load, the answer is an empty string rather
        ' than a message.
        Assert.Equal("", ValidateXaml.GetXamlErrors(Resource("UnknownRoot.xaml")))
    End Sub

    <Theory>
    <InlineData("TwoClrNamespaces.xaml")>
    <InlineData("ClrNamespaceElement.xaml")>
    Public Sub EachClrNamespaceGetsTheCallersAssemblyAndTheClassIsDropped(name As String)
        ' Both files declare clr-namespaces without an assembly, and each is expected to load with
        ' no errors.
        Assert.Equal("No errors detected", ValidateXaml.GetXamlErrors(Resource(name)))
    End Sub
End Class
