' Stand-in for the MES server: a small HTTP server on localhost that answers the MES REST calls
' SalesPacking MES makes (POST auth/login, GET item-outflows/page, PUT item-outflows/{id}) from the
' MES PostgreSQL tables of db/mes-postgres.sql.
' Environment: MES_PORT (default 5080), MES_USER and MES_PASSWORD (the one account accepted at
' login, required), MES_PG (Npgsql connection string, default the one of src/App.config).
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq
Imports Npgsql

Module Program

    Private pgConn As String
    Private mesUser As String
    Private mesPassword As String
    Private tokens As New HashSet(Of String)

    Sub Main()
        mesUser = Environment.GetEnvironmentVariable("MES_USER")
        mesPassword = Environment.GetEnvironmentVariable("MES_PASSWORD")
        If String.IsNullOrEmpty(mesUser) Or String.IsNullOrEmpty(mesPassword) Then
            Console.Error.WriteLine("MES_USER and MES_PASSWORD must be set")
            Environment.Exit(2)
        End If
        pgConn = If(Environment.GetEnvironmentVariable("MES_PG"), "Host=localhost;Port=5432;Database=mes;Username=packing;Password=packing")
        Dim port As String = If(Environment.GetEnvironmentVariable("MES_PORT"), "5080")

        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Start()
        Console.WriteLine("MES API stand-in on http://localhost:" & port & "/")
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Handle(ctx)
            Catch ex As Exception
                Reply(ctx, 500, New JObject(New JProperty("code", "ERROR"), New JProperty("message", ex.Message)))
            End Try
        Loop
    End Sub

    Private Sub Handle(ctx As HttpListenerContext)
        Dim req As HttpListenerRequest = ctx.Request
        Dim path As String = req.Url.AbsolutePath.Trim("/"c)
        Console.WriteLine(req.HttpMethod & " " & req.Url.PathAndQuery)

        If req.HttpMethod = "POST" And path = "auth/login" Then
            Dim body As JObject = JObject.Parse(ReadBody(req))
            If CStr(body("userId")) = mesUser And CStr(body("password")) = mesPassword Then
                Dim token As String = Guid.NewGuid().ToString("N")
                tokens.Add(token)
                Reply(ctx, 200, Success(New JObject(New JProperty("accessToken", token))))
            Else
                Reply(ctx, 401, Failure("invalid account"))
            End If
            Return
        End If

        Dim auth As String = If(req.Headers("Authorization"), "")
        If Not (auth.StartsWith("Bearer ") AndAlso tokens.Contains(auth.Substring(7))) Then
            Reply(ctx, 401, Failure("unauthorized"))
            Return
        End If

        If req.HttpMethod = "GET" And path = "item-outflows/page" Then
            Dim fromDate, toDate As Date
            If Not (ParseDate(req.QueryString("createdAtFrom"), fromDate) And ParseDate(req.QueryString("createdAtTo"), toDate)) Then
                Reply(ctx, 400, Failure("createdAtFrom and createdAtTo must be dates"))
                Return
            End If
            Reply(ctx, 200, Success(New JObject(New JProperty("rows", OutflowRows(fromDate, toDate)))))
        ElseIf req.HttpMethod = "PUT" AndAlso path.StartsWith("item-outflows/") AndAlso IsNumeric(path.Substring(14)) Then
            If UpdateOutflow(CInt(path.Substring(14)), JObject.Parse(ReadBody(req))) Then
                Reply(ctx, 200, Success(New JObject(New JProperty("id", CInt(path.Substring(14))))))
            Else
                Reply(ctx, 404, Failure("no such item outflow"))
            End If
        Else
            Reply(ctx, 404, Failure("not found"))
        End If
    End Sub

    ' The client sends VB's text form of a Date, which depends on its culture.
    Private Function ParseDate(text As String, ByRef result As Date) As Boolean
        If text Is Nothing Then Return False
        If Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, result) Then Return True
        If Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, result) Then Return True
        Dim formats As String() = {"dd/MM/yyyy", "dd/MM/yyyy HH:mm:ss", "dd.MM.yyyy", "dd.MM.yyyy HH:mm:ss"}
        Return Date.TryParseExact(text, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
    End Function

    Private Function OutflowRows(fromDate As Date, toDate As Date) As JArray
        Dim rows As New JArray()
        Using conn As New NpgsqlConnection(pgConn)
            conn.Open()
            Dim cmd As New NpgsqlCommand("SELECT io.id, io.expected_out_count, io.created_at, io.state, io.description, " &
                "co.id, co.code, co.name, od.id, os.id, os.code, os.customer_id, os.receiver_name, os.receiver_phone_number, " &
                "os.receiver_zip_code, os.receiver_address, it.id, it.code, it.name " &
                "FROM item_outflows io " &
                "LEFT JOIN order_details od ON od.id = io.order_detail_id AND od.deleted_at IS NULL " &
                "LEFT JOIN order_sheets os ON os.id = od.order_sheet_id " &
                "LEFT JOIN companies co ON co.id = os.partner_id " &
                "LEFT JOIN items it ON it.id = od.item_id " &
                "WHERE io.created_at >= @from AND io.created_at < @to ORDER BY io.id", conn)
            cmd.Parameters.AddWithValue("from", fromDate)
            cmd.Parameters.AddWithValue("to", toDate)
            Using rd As NpgsqlDataReader = cmd.ExecuteReader()
                While rd.Read()
                    Dim v = Function(i As Integer) If(rd.IsDBNull(i), Nothing, rd.GetValue(i))
                    Dim partner As JObject = Nothing
                    If v(5) IsNot Nothing Then partner = New JObject(New JProperty("code", v(6)), New JProperty("name", v(7)))
                    Dim detail As JObject = Nothing
                    If v(8) IsNot Nothing Then
                        Dim sheet As JObject = Nothing
                        If v(9) IsNot Nothing Then sheet = New JObject(New JProperty("code", v(10)), New JProperty("customerId", v(11)),
                            New JProperty("receiverName", v(12)), New JProperty("receiverPhoneNumber", v(13)),
                            New JProperty("receiverZipCode", v(14)), New JProperty("receiverAddress", v(15)))
                        detail = New JObject(New JProperty("id", v(8)), New JProperty("OrderSheet", sheet))
                    End If
                    Dim item As JObject = Nothing
                    If v(16) IsNot Nothing Then item = New JObject(New JProperty("code", v(17)), New JProperty("name", v(18)))
                    rows.Add(New JObject(New JProperty("id", v(0)), New JProperty("expectedOutCount", v(1)),
                        New JProperty("createdAt", rd.GetDateTime(2).ToString("yyyy-MM-dd HH:mm:ss")), New JProperty("state", v(3)),
                        New JProperty("description", v(4)), New JProperty("Partner", partner),
                        New JProperty("OrderDetail", detail), New JProperty("Item", item)))
                End While
            End Using
        End Using
        Return rows
    End Function

    ' Stores the fields present in the body; False when there is no outflow with that id.
    Private Function UpdateOutflow(id As Integer, body As JObject) As Boolean
        Using conn As New NpgsqlConnection(pgConn)
            conn.Open()
            Dim cmd As New NpgsqlCommand("UPDATE item_outflows SET expected_out_count = COALESCE(@count::integer, expected_out_count), " &
                "serial_number = COALESCE(@serial::text, serial_number), invoice_number = COALESCE(@invoice::text, invoice_number) WHERE id = @id", conn)
            cmd.Parameters.AddWithValue("count", If(body("expectedOutCount") Is Nothing, DBNull.Value, CObj(CInt(body("expectedOutCount")))))
            cmd.Parameters.AddWithValue("serial", If(body("serialNumber") Is Nothing, DBNull.Value, CObj(CStr(body("serialNumber")))))
            cmd.Parameters.AddWithValue("invoice", If(body("invoiceNumber") Is Nothing, DBNull.Value, CObj(CStr(body("invoiceNumber")))))
            cmd.Parameters.AddWithValue("id", id)
            Return cmd.ExecuteNonQuery() > 0
        End Using
    End Function

    Private Function ReadBody(req As HttpListenerRequest) As String
        Using reader As New StreamReader(req.InputStream, Encoding.UTF8)
            Return reader.ReadToEnd()
        End Using
    End Function

    Private Function Success(data As JObject) As JObject
        Return New JObject(New JProperty("code", "SUCCESS"), New JProperty("data", data))
    End Function

    Private Function Failure(message As String) As JObject
        Return New JObject(New JProperty("code", "FAIL"), New JProperty("message", message))
    End Function

    Private Sub Reply(ctx As HttpListenerContext, status As Integer, body As JObject)
        Dim data As Byte() = Encoding.UTF8.GetBytes(body.ToString())
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "application/json; charset=utf-8"
        ctx.Response.ContentLength64 = data.Length
        ctx.Response.OutputStream.Write(data, 0, data.Length)
        ctx.Response.Close()
    End Sub

End Module
