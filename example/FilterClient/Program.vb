' The filter controls library's example: uses each control as a consumer would.
Imports System.Windows
Imports System.Windows.Input
Imports LightSwitchFilter.Client.FilterControls

Module Program
    Function Main(args As String()) As Integer
        Dim row As New FilterRowTemplate()
        Dim deleteButton = DirectCast(row.FindName("deleteButton"), UIElement)
        Mouse.MoveTo(DirectCast(row.FindName("LayoutRoot"), UIElement))
        Console.WriteLine("Filter row, pointer over it: delete button " & deleteButton.Visibility.ToString())
        Mouse.MoveTo(Nothing)
        Console.WriteLine("Filter row, pointer away: delete button " & deleteButton.Visibility.ToString())
        Return 0
    End Function
End Module
