''' <summary>
''' Lets the SOAP formatter build only the classes that a saved drawing holds (the list, its shapes
''' and their pictures), so that opening a file builds no other class that the file names. The
''' assembly is matched by its name alone, so drawings saved by another version still open.
''' </summary>
Public Class DrawingBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Private Shared Allowed() As Type = {GetType(GraphicsObjects), GetType(ArrayList), GetType(Box), GetType(Circle), GetType(Line), GetType(TextObject), GetType(BitmapObject), GetType(Bitmap), GetType(Imaging.Metafile)}

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        For Each t As Type In Allowed
            If t.FullName = typeName And t.Assembly.GetName().Name = New System.Reflection.AssemblyName(assemblyName).Name Then
                Return t
            End If
        Next
        Throw New System.Runtime.Serialization.SerializationException(typeName)
    End Function
End Class
