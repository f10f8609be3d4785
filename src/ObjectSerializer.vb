Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Turns a settings object into the XML text that the step stores, and that text back into an object.
''' </summary>
Public Class ObjectSerializer

    Public Shared Function Serialize(ByVal value As Object) As String
        Using writer As New StringWriter
            Call New XmlSerializer(value.GetType()).Serialize(writer, value)
            Return writer.ToString()
        End Using
    End Function

    ''' <summary>
    ''' An empty value gives a new T, because the settings start as String.Empty.
    ''' </summary>
    Public Shared Function Deserialize(Of T As New)(ByVal value As Object) As T
        If String.IsNullOrEmpty(value) Then Return New T
        Using reader As New StringReader(value)
            Return CType(New XmlSerializer(GetType(T)).Deserialize(reader), T)
        End Using
    End Function

End Class
