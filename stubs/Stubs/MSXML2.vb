' Stand-in for Microsoft's MSXML2 COM library (DOMDocument, XMLHTTP), which Mono does not have.
' It keeps the members the program calls: an XML document that loads from text or a stream, and
' a synchronous HTTP request on the framework's HttpWebRequest (so the HTTP proxy setting holds).
Imports System.IO
Imports System.Net
Imports System.Xml

Namespace MSXML2

    Public Class DOMDocument
        Friend Document As XmlDocument

        Public Property resolveExternals As Boolean

        ''' <summary>The document's text; an empty document gives an empty string.</summary>
        Public ReadOnly Property xml As String
            Get
                If Document Is Nothing Then Return ""
                Return Document.OuterXml
            End Get
        End Property

        Public Function loadXML(ByVal text As String) As Boolean
            Try
                Dim doc As New XmlDocument
                doc.XmlResolver = Nothing
                doc.LoadXml(text)
                Document = doc
                Return True
            Catch ex As XmlException
                Document = Nothing
                Return False
            End Try
        End Function

        ''' <summary>Loads the document from a stream such as XMLHTTP's responseStream.</summary>
        Public Function load(ByVal source As Stream) As Boolean
            Return loadXML(New StreamReader(source).ReadToEnd())
        End Function
    End Class

    Public Class DOMDocumentClass
        Inherits DOMDocument
    End Class

    Public Class XMLHTTP
        Private method, url As String
        Private reply As Byte() = New Byte() {}

        Public Sub open(ByVal method As String, ByVal url As String, Optional ByVal async As Object = False)
            Me.method = method
            Me.url = url
        End Sub

        ''' <summary>Sends the request and waits for the reply; the body is a string or a DOMDocument.</summary>
        Public Sub send(Optional ByVal body As Object = Nothing)
            Dim text As String = ""
            If TypeOf body Is DOMDocument Then
                text = CType(body, DOMDocument).xml
            ElseIf body IsNot Nothing Then
                text = CStr(body)
            End If
            Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            request.Method = method
            If text <> "" And UCase(method) <> "GET" Then
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
                request.ContentType = "text/xml; charset=utf-8"
                request.ContentLength = data.Length
                Using s As Stream = request.GetRequestStream()
                    s.Write(data, 0, data.Length)
                End Using
            End If
            Dim response As WebResponse
            Try
                response = request.GetResponse()
            Catch ex As WebException When ex.Response IsNot Nothing
                response = ex.Response
            End Try
            Using response
                Dim buffer As New MemoryStream
                response.GetResponseStream().CopyTo(buffer)
                reply = buffer.ToArray()
            End Using
        End Sub

        Public ReadOnly Property responseStream As Stream
            Get
                Return New MemoryStream(reply)
            End Get
        End Property
    End Class

End Namespace
