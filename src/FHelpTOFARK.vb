''' <summary>
''' Declares another assembly-scoped class whose body defines no fields, properties or methods.
''' </summary>
Friend Class FHelpTOFARK

End Class
