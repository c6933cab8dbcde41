' Fetches data from a scanner's HTTP API at the address in strScannerIP. GetSvg returns an SVG as
' text, GetImage returns a decoded image, and GetRecord returns the record body as text. All three
' share one HttpClient and throw on a non-success status through EnsureSuccessStatusCode. An
' HttpRequestException is written to the console, and the method then returns its default result.
' GetSvg and GetImage can also save the result to a file whose name starts with MaxId.
Imports System.Data
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.IO
Imports System.Drawing

Module restapi
    Public Class RestClient
        ''' <summary>
        ''' One client serves every call, and its default headers are shared, so each method sets
        ''' the Accept header itself just before sending.
        ''' </summary>
        Private Shared ReadOnly client As New HttpClient

        Public Shared Async Function GetSvg(ByVal imgname As String, ByVal save As Boolean) As Task(Of String)
            Dim retString As String = ""
            client.DefaultRequestHeaders.Accept.Clear()
            client.DefaultRequestHeaders.Accept.Add(
                New MediaTypeWithQualityHeaderValue("image/png"))

            Try
                Using resp As HttpResponseMessage =
                Await client.GetAsync("http://" & strScannerIP & "/api/v1/svg/" & imgname).ConfigureAwait(False)
                    resp.EnsureSuccessStatusCode()
                    Dim imgbytes As Byte() =
                    Await resp.Content.ReadAsByteArrayAsync

                    Dim imgstream As New MemoryStream(imgbytes)
                    'Convert streamed .svg to string
                    Dim byteData(imgstream.Length) As Byte
                    imgstream.Read(byteData, 0, imgstream.Length)
                    retString = System.Text.Encoding.UTF8.GetString(byteData)
                    ' This strips that NUL. The string is never empty here, because the array
                    ' holds at least one byte, so an empty body ends up as an empty string.
                    If Convert.ToInt32(retString(retString.Length - 1)) = 0 Then 'remove ascii(0)
                        retString = retString.Substring(0, retString.Length - 1)
                    End If
                    'Save to file
                    If save Then
                        ' The path is relative, so the file goes to the current working directory;
                        ' with MaxId 42 and imgname "code1" the name is 42_code1.svg.
                        IO.File.WriteAllText(MaxId.ToString & "_" & imgname & ".svg", retString)
                    End If
                End Using
            Catch ex As HttpRequestException
                Console.WriteLine(Environment.NewLine & "Exception Caught!")
                Console.WriteLine("Message :{0} ", ex.Message)
            End Try
            Return retString
        End Function

        Public Shared Async Function GetImage(ByVal imgname As String, ByVal save As Boolean) As Task(Of Image)
            Dim retImage As Image = Nothing
            client.DefaultRequestHeaders.Accept.Clear()
            client.DefaultRequestHeaders.Accept.Add(
                New MediaTypeWithQualityHeaderValue("image/png"))

            Try
                Using resp As HttpResponseMessage =
               Await client.GetAsync("http://" & strScannerIP & "/api/v1/image/" & imgname).ConfigureAwait(False)
                    resp.EnsureSuccessStatusCode()
                    Dim imgbytes As Byte() =
                    Await resp.Content.ReadAsByteArrayAsync

                    Dim imgstream As New MemoryStream(imgbytes)

                    ' Here the upper bound is Length - 1, which gives exactly Length bytes, so the
                    ' saved PNG matches the body.
                    Dim byteData(imgstream.Length - 1) As Byte
                    imgstream.Read(byteData, 0, imgstream.Length)
                    If save Then
                        IO.File.WriteAllBytes(MaxId.ToString & "_" & imgname & ".png", byteData)
                    End If
                    ' Read left the stream at its end, so rewinding is needed or Image.FromStream
                    ' would find no data. Decoding errors are not caught and reach the caller.
                    imgstream.Position = 0
                    retImage = Image.FromStream(imgstream)
                End Using
            Catch ex As HttpRequestException
                Console.WriteLine(Environment.NewLine & "Exception Caught!")
                Console.WriteLine("Message :{0} ", ex.Message)
            End Try
            Return retImage
        End Function

        Public Shared Async Function GetRecord() As Task(Of String)
            Dim retString As String = Nothing
            client.DefaultRequestHeaders.Accept.Clear()
            client.DefaultRequestHeaders.Accept.Add(
            New MediaTypeWithQualityHeaderValue("application/json"))
            Try
                Using resp As HttpResponseMessage =
                Await client.GetAsync("http://" & strScannerIP & "/api/v1/record").ConfigureAwait(False)
                    resp.EnsureSuccessStatusCode()
                    Dim imgbytes As Byte() =
                    Await resp.Content.ReadAsByteArrayAsync

                    Dim imgstream As New MemoryStream(imgbytes)
                    Dim t As New StreamReader(imgstream)
                    ' StreamReader reads the body as UTF-8 unless a byte-order mark says
                    ' otherwise. On failure this method returns Nothing, not an empty string like
                    ' GetSvg.
                    retString = t.ReadToEnd
                End Using
            Catch ex As HttpRequestException
                Console.WriteLine(Environment.NewLine & "Exception Caught!")
                Console.WriteLine("Message :{0} ", ex.Message)
            End Try
            Return retString
        End Function

    End Class

End Module
