Imports System.Net     ' for CheckConnection()

Module Connexion
#Region "Manage Connexion"

    ''' <summary>
    ''' Sends a request to url and returns True only for a 200 OK answer; GetResponse throws on
    ''' network failure or error statuses such as 404, and the Catch turns that into False.
    ''' </summary>
    Public Function CheckConnection(ByVal url As String) As Boolean
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        Try
            request = WebRequest.Create(url)
            response = request.GetResponse()
            Return response.StatusCode = HttpStatusCode.OK
        Catch e As Exception
            Return False
        Finally
            ' Closing releases the connection; response is still Nothing when GetResponse threw
            ' before assigning it.
            If Not response Is Nothing Then
                response.Close()
            End If
            response = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Issues the request and discards the response; with no Try, a failed or error-status request
    ''' raises to the caller.
    ''' </summary>
    Public Sub GetRegNum(ByVal myPN As String)
        Dim request As HttpWebRequest = WebRequest.Create(myPN)
        Dim response As HttpWebResponse = request.GetResponse()
        If Not response Is Nothing Then
            response.Close()
            response = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same check as CheckConnection applied to nameOfFile, so a missing file (404) gives False.
    ''' </summary>
    Public Function FileIsOnWeb(ByVal nameOfFile As String) As Boolean
        Dim response As HttpWebResponse
        Try
            Dim request As HttpWebRequest = WebRequest.Create(nameOfFile)
            response = request.GetResponse()
            Return response.StatusCode = HttpStatusCode.OK
        Catch e As Exception
            Return False
        Finally
            If Not response Is Nothing Then
                response.Close()
                response = Nothing
            End If
        End Try
    End Function

#End Region

End Module
