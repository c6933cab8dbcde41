''' <summary>
''' Colours shared by the forms.
''' </summary>
Module myColor
    Public LabelBackColor As Color = Color.Gray
End Module
