''' <summary>
''' Shared flags: fill_text_type selects add or edit mode; fill_text_opened tracks the dialog.
''' </summary>
Module MODdeinitions
    Public fill_text_type As String
    Public fill_text_opened As Boolean
    Public run_existing_as_they_are As Boolean

End Module
