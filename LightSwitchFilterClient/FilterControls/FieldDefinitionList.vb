Namespace FilterControls
''' <summary>
''' The field definitions a filter row offers to filter on; the type of FilterRowTemplate.FieldDefinitions.
''' </summary>
Public Class FieldDefinitionList
End Class
End Namespace
