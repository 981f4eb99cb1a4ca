Imports System.Configuration
Imports MySql.Data.MySqlClient
Imports Npgsql

Module mySQLModule
    '조회 결과(행 순서대로 모든 값)
    Public sqlDataQuery() As String
    Public pgDataQuery() As String

    ''' <summary>
    ''' Each call reads the MySqlConnection app setting again; a missing key gives Nothing.
    ''' </summary>
    Private ReadOnly Property mySQLConnection As String
        Get
            Return ConfigurationManager.AppSettings("MySqlConnection")
        End Get
    End Property

    Private ReadOnly Property pgConnection As String
        Get
            Return ConfigurationManager.AppSettings("PgConnection")
        End Get
    End Property

    '명령 실행 (성공 시 True)
    Public Function DBCommand(sql As String, ParamArray values() As Object) As Boolean
        ' Each call opens and disposes its own connection. Values are bound by addValues, and
        ' calls with no values pass an empty array. Any exception is printed to the debug output
        ' and reported only as False.
        Try
            Using con As New MySqlConnection(mySQLConnection)
                con.Open()
                Using cmd As New MySqlCommand(sql, con)
                    addValues(cmd, values)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            Debug.Print("DBCommand 오류: " & ex.Message)
            Return False
        End Try
    End Function

    '첫 번째 값 (행이 없거나 NULL이면 "0", 실패 시 "False")
    Public Function DBQueryScalar(sql As String, ParamArray values() As Object) As String
        Try
            Using con As New MySqlConnection(mySQLConnection)
                con.Open()
                Using cmd As New MySqlCommand(sql, con)
                    addValues(cmd, values)
                    Dim result As Object = cmd.ExecuteScalar()
                    ' ExecuteScalar gives Nothing for no rows and DBNull for a NULL value. Both
                    ' map to "0", so they look the same as a real zero.
                    If result Is Nothing OrElse IsDBNull(result) Then Return "0"
                    Return result.ToString
                End Using
            End Using
        Catch ex As Exception
            Debug.Print("DBQueryScalar 오류: " & ex.Message)
            ' Failure is the text "False", so callers must compare strings rather than parse a
            ' number.
            Return "False"
        End Try
    End Function

    '모든 행의 값을 sqlDataQuery에 저장 (실패 또는 행이 없으면 False)
    Public Function DBQueryReader(sql As String, ParamArray values() As Object) As Boolean
        ' readAll flattens all rows into one array, so two rows of three columns give six entries.
        ' Callers must know the column count to find a row.
        sqlDataQuery = readAll(New MySqlConnection(mySQLConnection), sql, values)
        ' An empty result and a failed query both return False. sqlDataQuery is replaced on every
        ' call, so it holds no old rows afterwards.
        Return sqlDataQuery.Length > 0
    End Function

    'MES PostgreSQL 조회 (pgDataQuery에 저장)
    Public Function pgDBQueryReader(sql As String, ParamArray values() As Object) As Boolean
        pgDataQuery = readAll(New NpgsqlConnection(pgConnection), sql, values)
        Return pgDataQuery.Length > 0
    End Function

    '새 SQL의 값은 @p0, @p1 ... 파라미터로 전달
    Private Sub addValues(cmd As System.Data.Common.DbCommand, values() As Object)
        ' Value i is bound as @pi in order, so the SQL must name its placeholders @p0, @p1 and so
        ' on.
        For i As Integer = 0 To values.Length - 1
            Dim parameter = cmd.CreateParameter()
            parameter.ParameterName = "@p" & i
            ' A Nothing value is sent as DBNull, so the column receives SQL NULL.
            parameter.Value = If(values(i), DBNull.Value)
            cmd.Parameters.Add(parameter)
        Next
    End Sub

    '모든 행의 값, 행 순서대로 (NULL은 "0", 실패 시 빈 배열)
    Private Function readAll(con As System.Data.Common.DbConnection, sql As String, values() As Object) As String()
        Dim result As New List(Of String)
        Try
            ' Using disposes the connection passed in, so each caller must pass a new connection.
            Using con
                con.Open()
                Using cmd = con.CreateCommand()
                    cmd.CommandText = sql
                    addValues(cmd, values)
                    Using reader = cmd.ExecuteReader()
                        Do While reader.Read()
                            For i As Integer = 0 To reader.FieldCount - 1
                                ' A NULL column reads as "0", the same as a stored zero.
                                result.Add(If(reader.IsDBNull(i), "0", Convert.ToString(reader.GetValue(i))))
                            Next
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Debug.Print("조회 오류: " & ex.Message)
            ' Clearing drops any rows read before the error, so a partial read returns an empty
            ' array.
            result.Clear()
        End Try
        Return result.ToArray()
    End Function
End Module
