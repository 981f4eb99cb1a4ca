Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq

'MES REST API 호출 모듈 (주소: App.config MesApiUrl)
Module mesAPIModule

    'MES 로그인 토큰 (로그인 전, 로그아웃 후에는 Nothing)
    Public userAccess As String
    '로그인한 작업자 ID
    Public useUserID As String

    '조회 : 실패 시 "-1"
    Public Function apiRequest_GET(ByVal apiPath As String, ByVal apiQuery As String) As String
        ' The query is appended after "?" even when apiQuery is empty, and the raw response body
        ' comes back unparsed; any failure gives "-1".
        Return apiSend("GET", apiPath & "?" & apiQuery, Nothing)
    End Function

    '출고 데이터 수정 : 실패 시 "-1"
    Public Function apiRequest_PUT(ByVal jsonData As String, ByVal outflowID As String) As String
        ' The outflow id becomes the last segment of the item-outflows path, and jsonData goes out
        ' unchanged as the PUT body.
        Return apiSend("PUT", "item-outflows/" & outflowID, jsonData)
    End Function

    '로그인 : 토큰, 실패 시 "-1"
    Public Function apiLogin(ByVal userID As String, ByVal userPW As String) As String
        ' Building the body through JObject lets Newtonsoft escape quotes or backslashes in the ID
        ' and password.
        Dim loginData As New JObject(New JProperty("userId", userID), New JProperty("password", userPW))
        Dim apiResult As String = apiSend("POST", "auth/login", loginData.ToString)
        If apiResult = "-1" Then Return "-1"
        Try
            ' If the response has no data.accessToken, SelectToken gives Nothing and calling
            ' ToString on it throws, so the Catch also turns a missing token into "-1".
            Return JObject.Parse(apiResult).SelectToken("data.accessToken").ToString
        Catch ex As Exception
            Return "-1"
        End Try
    End Function

    Private Function apiSend(ByVal method As String, ByVal apiPath As String, ByVal jsonData As String) As String
        Try
            ' The MesApiUrl setting and apiPath are joined as plain text, so the setting must
            ' supply any separator the paths need.
            Dim request As HttpWebRequest = WebRequest.Create(ConfigurationManager.AppSettings("MesApiUrl") & apiPath)
            request.Method = method
            ' In VB a Nothing string equals "", so no Authorization header is sent before login or
            ' after userAccess is cleared.
            If userAccess <> "" Then
                request.Headers.Add("Authorization", "Bearer " & userAccess)
            End If
            ' GET passes Nothing here, so it sends neither a body nor a content type.
            If jsonData IsNot Nothing Then
                Dim sendData As Byte() = Encoding.UTF8.GetBytes(jsonData)
                request.ContentType = "application/json; charset=utf-8"
                Using sendStream As Stream = request.GetRequestStream()
                    sendStream.Write(sendData, 0, sendData.Length)
                End Using
            End If
            '2xx 이외의 응답은 WebException 으로 처리됨
            Using response As WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
                Return reader.ReadToEnd()
            End Using
        Catch ex As Exception
            Return "-1"
        End Try
    End Function

End Module
