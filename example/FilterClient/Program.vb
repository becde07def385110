' The filter controls library's example: uses each control as a consumer would, and checks the XAML
' file named on its command line, if any.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Threading
Imports LightSwitchFilter.Client
Imports LightSwitchFilter.Client.FilterControls

Module Program
    Public Class Node
        Public Sub New(name As String, ParamArray children As Node())
            Me.Name = name
            Me.Children = children
        End Sub

        Public Property Name As String
        Public Property Children As Node()

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Function Main(args As String()) As Integer
        ' A filter row shows its delete button while the pointer is over it.
        Dim row As New FilterRowTemplate()
        Dim deleteButton = DirectCast(row.FindName("deleteButton"), UIElement)
        Mouse.MoveTo(DirectCast(row.FindName("LayoutRoot"), UIElement))
        Console.WriteLine("Filter row, pointer over it: delete button " & deleteButton.Visibility.ToString())
        Mouse.MoveTo(Nothing)
        Console.WriteLine("Filter row, pointer away: delete button " & deleteButton.Visibility.ToString())

        ' A tree combo box over a small tree, from this program's own markup (its content file).
        Dim markup As String
        Using reader As New StreamReader(Application.GetResourceStream(New Uri("TreeComboBox.xaml", UriKind.Relative)).Stream)
            markup = reader.ReadToEnd()
        End Using
        Dim combo = DirectCast(XamlReader.Load(markup), TreeViewComboBox)
        Dim apple As New Node("Apple")
        Dim fruit As New Node("Fruit", apple, New Node("Pear"))
        combo.TreeItemsSource = {fruit, New Node("Vegetables", New Node("Leek"))}
        combo.ItemsSource = combo.TreeItemsSource
        combo.ApplyTemplate()
        combo.Focus()
        combo.IsDropDownOpen = True
        Dispatcher.ProcessQueue()
        ' Opening moved the focus to the tree's first item; the user selects Apple under it and presses Enter.
        Dim fruitItem = DirectCast(FocusManager.GetFocusedElement(), TreeViewItem)
        Dim appleItem = DirectCast(fruitItem.ItemContainerGenerator.ContainerFromItem(apple), TreeViewItem)
        appleItem.IsSelected = True
        appleItem.Focus()
        Keyboard.Press(Key.Enter)
        Console.WriteLine("Tree combo box: SelectedItem " & combo.SelectedItem.ToString() & ", IsDropDownOpen " & combo.IsDropDownOpen.ToString())

        ' The XAML check, on a file given relative to this program's folder as the application's content.
        If args.Length > 0 Then
            Dim location = Path.GetRelativePath(AppContext.BaseDirectory, Path.GetFullPath(args(0)))
            Console.WriteLine(ValidateXaml.GetXamlErrors(New Uri(location, UriKind.Relative)))
        End If
        Return 0
    End Function
End Module
