''' <summary>
''' Defines the SelectedTool values: None plus five tool kinds.
''' </summary>
Public Module _Const

    Public Enum SelectedTool
        None
        Line
        Box
        Circle
        Text
        Bitmap
    End Enum
End Module
