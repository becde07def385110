''' <summary>
''' Builds prefixed names: FilterBuilderControl.GlobalName evaluates to
''' "LightSwitchFilter:FilterBuilderControl", joining the module name, a colon, and the nested name.
''' </summary>
Public Class LightSwitchFilterModule
    Public Const Name As String = "LightSwitchFilter"
    Private Const ModulePrefix As String = Name & ":"

    Public Class FilterBuilderControl
        Private Const Name As String = "FilterBuilderControl"
        Public Const GlobalName As String = ModulePrefix & Name
    End Class
End Class
