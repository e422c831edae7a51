' Saves and loads a list of sales orders, or a single order response, as XML files using
' XmlSerializer. Each file holds one object graph, and each Load method expects a file written by
' the matching Save method.
Imports System.Xml.Serialization
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports System.IO

Public Class Serializer
    Public Shared Sub SaveSalesOrdersToFile(ByVal filePath As String, ByVal list As List(Of GalaxySalesOrder))
        Dim serializer = New XmlSerializer(GetType(List(Of GalaxySalesOrder)))
        ' FileMode.Create replaces any existing file at this path, truncating it before writing.
        Using writer As FileStream = New FileStream(filePath, FileMode.Create)
            serializer.Serialize(writer, list)
        End Using
    End Sub

    Public Shared Function LoadSalesOrdersFromFile(ByVal filePath As String) As List(Of GalaxySalesOrder)
        Dim serializer = New XmlSerializer(GetType(List(Of GalaxySalesOrder)))

        ' FileMode.Open throws FileNotFoundException when the file is missing, and malformed XML
        ' makes Deserialize throw InvalidOperationException.
        Using reader As FileStream = New FileStream(filePath, FileMode.Open)
            Return CType(serializer.Deserialize(reader), List(Of GalaxySalesOrder))
        End Using
    End Function

    Public Shared Sub SaveGalaxyOrderRespToFile(ByVal filePath As String, ByVal list As GalaxyOrderResponse)
        Dim serializer = New XmlSerializer(GetType(GalaxyOrderResponse))
        Using writer As FileStream = New FileStream(filePath, FileMode.Create)
            serializer.Serialize(writer, list)
        End Using
    End Sub

    Public Shared Function LoadGalaxyOrderRespFromFile(ByVal filePath As String) As GalaxyOrderResponse
        Dim serializer = New XmlSerializer(GetType(GalaxyOrderResponse))

        ' The Using block disposes the stream even when Deserialize throws, so a failed load does
        ' not leave the file open.
        Using reader As FileStream = New FileStream(filePath, FileMode.Open)
            Return CType(serializer.Deserialize(reader), GalaxyOrderResponse)
        End Using
    End Function

End Class
