' Turns objects into JSON text and back using the data contract JSON serializer.
Imports System.IO
Imports System.Runtime.Serialization.Json
Imports System.Text

Namespace LordaNix.UtilitiesLayer
Public Class JSONUtilities

    Public Shared Function Serialize(Of T)(ByVal obj As T) As String
        ' Built from the runtime type, so obj must not be Nothing.
        Dim serializador = New DataContractJsonSerializer(obj.GetType())
        Dim stream = New MemoryStream()
        serializador.WriteObject(stream, obj)
        Dim resultado = Encoding.UTF8.GetString(stream.ToArray())
        stream.Dispose()
        Return resultado
    End Function

    Public Shared Function Deserialize(Of T)(json As String) As T
        ' T needs a parameterless constructor; this instance only supplies the serializer's type
        ' and is then replaced.
        Dim obj = Activator.CreateInstance(Of T)()
        Dim stream = New MemoryStream(Encoding.Unicode.GetBytes(json))
        Dim serializador = New DataContractJsonSerializer(obj.GetType())
        obj = CType(serializador.ReadObject(stream), T)
        stream.Close()
        stream.Dispose()
        Return obj
    End Function

End Class
End Namespace
