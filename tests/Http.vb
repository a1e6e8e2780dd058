Imports Newtonsoft.Json.Linq

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests ask of a running server, and how long they wait for it.</summary>
Module Http

    Public Function GetPage(url As String) As (Status As Integer, Type As String, Body As String)
        Dim request = CType(WebRequest.Create(url), HttpWebRequest)
        request.Proxy = Nothing
        request.Timeout = 20000
        Dim response As HttpWebResponse
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            response = CType(ex.Response, HttpWebResponse)
        End Try
        Using reader As New StreamReader(response.GetResponseStream())
            Return (CInt(response.StatusCode), response.ContentType, reader.ReadToEnd())
        End Using
    End Function

    Public Function GetJson(url As String) As JObject
        Dim page = GetPage(url)
        Assert.Equal(200, page.Status)
        Assert.Equal("application/json", page.Type)
        Return JObject.Parse(page.Body)
    End Function

    ''' <summary>Waits up to 20 s for the condition; a server that is not up yet counts as not yet.</summary>
    Public Sub WaitUntil(condition As Func(Of Boolean))
        Dim deadline = DateTime.Now.AddSeconds(20)
        Do
            Try
                If condition() Then Return
            Catch ex As WebException
            End Try
            If DateTime.Now > deadline Then Throw New TimeoutException()
            Thread.Sleep(100)
        Loop
    End Sub
End Module
