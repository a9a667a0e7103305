' Host of the payroll service stand-in: serves the ASMX site in this process on localhost, since no
' ASP.NET server runs here. Arguments: the port and the site folder (whose bin holds this program).
Imports System.IO
Imports System.Net
Imports System.Web
Imports System.Web.Hosting

Module Host
    Sub Main(ByVal args() As String)
        Dim server As Listener = CType(ApplicationHost.CreateApplicationHost(GetType(Listener), "/", Path.GetFullPath(args(1))), Listener)
        server.Serve(CInt(args(0)))
    End Sub
End Module

Public Class Listener
    Inherits MarshalByRefObject

    Public Sub Serve(ByVal port As Integer)
        Dim http As New HttpListener
        http.Prefixes.Add("http://localhost:" & port & "/")
        http.Prefixes.Add("http://127.0.0.1:" & port & "/")
        http.Start()
        Do
            Dim context As HttpListenerContext = http.GetContext()
            Try
                HttpRuntime.ProcessRequest(New Worker(context))
            Catch ex As Exception
                Console.Error.WriteLine(ex)
                context.Response.Abort()
            End Try
        Loop
    End Sub
End Class

Public Class Worker
    Inherits SimpleWorkerRequest

    Private ReadOnly mContext As HttpListenerContext
    Private ReadOnly mBody() As Byte
    Private ReadOnly mAnswer As New MemoryStream

    Public Sub New(ByVal context As HttpListenerContext)
        MyBase.New(context.Request.Url.AbsolutePath.TrimStart("/"c), context.Request.Url.Query.TrimStart("?"c), TextWriter.Null)
        mContext = context
        Using body As New MemoryStream
            context.Request.InputStream.CopyTo(body)
            mBody = body.ToArray()
        End Using
    End Sub

    Public Overrides Function GetHttpVerbName() As String
        Return mContext.Request.HttpMethod
    End Function

    Public Overrides Function GetKnownRequestHeader(ByVal index As Integer) As String
        Return mContext.Request.Headers(GetKnownRequestHeaderName(index))
    End Function

    Public Overrides Function GetUnknownRequestHeaders() As String()()
        Dim headers As New List(Of String())
        For Each name As String In mContext.Request.Headers.AllKeys
            If GetKnownRequestHeaderIndex(name) < 0 Then headers.Add(New String() {name, mContext.Request.Headers(name)})
        Next
        Return headers.ToArray()
    End Function

    Public Overrides Function GetPreloadedEntityBody() As Byte()
        Return mBody
    End Function

    Public Overrides Function IsEntireEntityBodyIsPreloaded() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' statusDescription is ignored, so the client gets the default text HttpListener gives for the
    ''' status code.
    ''' </summary>
    Public Overrides Sub SendStatus(ByVal statusCode As Integer, ByVal statusDescription As String)
        mContext.Response.StatusCode = statusCode
    End Sub

    ''' <summary>
    ''' The Content-Length that ASP.NET sends is dropped here, since EndOfRequest sets it from the
    ''' bytes actually buffered in mAnswer.
    ''' </summary>
    Public Overrides Sub SendKnownResponseHeader(ByVal index As Integer, ByVal value As String)
        If index = HeaderContentType Then
            mContext.Response.ContentType = value
        ElseIf index <> HeaderContentLength Then
            mContext.Response.AddHeader(GetKnownResponseHeaderName(index), value)
        End If
    End Sub

    Public Overrides Sub SendUnknownResponseHeader(ByVal name As String, ByVal value As String)
        mContext.Response.AddHeader(name, value)
    End Sub

    Public Overrides Sub SendResponseFromMemory(ByVal data() As Byte, ByVal length As Integer)
        mAnswer.Write(data, 0, length)
    End Sub

    ''' <summary>
    ''' Nothing is sent on a flush; the whole answer waits in mAnswer until EndOfRequest writes it,
    ''' with its length, and closes the response.
    ''' </summary>
    Public Overrides Sub FlushResponse(ByVal finalFlush As Boolean)
    End Sub

    Public Overrides Sub EndOfRequest()
        mContext.Response.ContentLength64 = mAnswer.Length
        mContext.Response.OutputStream.Write(mAnswer.ToArray(), 0, CInt(mAnswer.Length))
        mContext.Response.Close()
    End Sub
End Class
