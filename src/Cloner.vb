' Deep-copies an object graph by binary-serializing it into a memory stream and deserializing a
' new graph from it. Every object in the graph must be serializable, and NonSerialized fields come
' back empty.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization

''' <summary>
''' Clones (Deep Copys) An object
''' </summary>
''' <remarks></remarks>
Public Class Cloner
    Public Shared Function CloneObject(ByVal obj As Object) As Object
        Dim My_Stream As New MemoryStream(1000)
        Dim context As New StreamingContext(StreamingContextStates.Clone)
        Dim My_BinaryFormatter As New BinaryFormatter(selector:=Nothing, context:=context)
        My_BinaryFormatter.Serialize(My_Stream, obj)
        My_Stream.Seek(0, SeekOrigin.Begin)
        Dim obj2 As Object = My_BinaryFormatter.Deserialize(My_Stream)
        My_Stream.Close()
        Return obj2

    End Function
End Class
