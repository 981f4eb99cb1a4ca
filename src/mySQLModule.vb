Imports System.Configuration
Imports MySql.Data.MySqlClient
Imports Npgsql

Module mySQLModule
    '조회 결과(행 순서대로 모든 값)
    Public sqlDataQuery() As String
    Public pgDataQuery() As String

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
                    If result Is Nothing OrElse IsDBNull(result) Then Return "0"
                    Return result.ToString
                End Using
            End Using
        Catch ex As Exception
            Debug.Print("DBQueryScalar 오류: " & ex.Message)
            Return "False"
        End Try
    End Function

    '모든 행의 값을 sqlDataQuery에 저장 (실패 또는 행이 없으면 False)
    Public Function DBQueryReader(sql As String, ParamArray values() As Object) As Boolean
        Try
            Using con As New MySqlConnection(mySQLConnection)
                con.Open()
                Using cmd As New MySqlCommand(sql, con)
                    addValues(cmd, values)
                    Using reader = cmd.ExecuteReader()
                        sqlDataQuery = readAll(reader)
                    End Using
                End Using
            End Using
            Return sqlDataQuery.Length > 0
        Catch ex As Exception
            Debug.Print("DBQueryReader 오류: " & ex.Message)
            sqlDataQuery = New String() {}
            Return False
        End Try
    End Function

    'MES PostgreSQL 조회 (pgDataQuery에 저장)
    Public Function pgDBQueryReader(sql As String) As Boolean
        Try
            Using con As New NpgsqlConnection(pgConnection)
                con.Open()
                Using cmd As New NpgsqlCommand(sql, con)
                    Using reader = cmd.ExecuteReader()
                        pgDataQuery = readAll(reader)
                    End Using
                End Using
            End Using
            Return pgDataQuery.Length > 0
        Catch ex As Exception
            Debug.Print("pgDBQueryReader 오류: " & ex.Message)
            pgDataQuery = New String() {}
            Return False
        End Try
    End Function

    '새 SQL의 값은 @p0, @p1 ... 파라미터로 전달
    Private Sub addValues(cmd As MySqlCommand, values() As Object)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
    End Sub

    'NULL은 "0"으로 읽음
    Private Function readAll(reader As System.Data.IDataReader) As String()
        Dim values As New List(Of String)
        Do While reader.Read()
            For i As Integer = 0 To reader.FieldCount - 1
                If reader.IsDBNull(i) Then
                    values.Add("0")
                Else
                    values.Add(Convert.ToString(reader.GetValue(i)))
                End If
            Next
        Loop
        Return values.ToArray()
    End Function
End Module
