''' <summary>
''' The database calls of the suite, on MySql.Data. dsnCompType names the server type (MYSQL for
''' MySQL and MariaDB, the one used) and dsnCompStr is the connection string.
''' </summary>
Public Module DBFunctions
    Public dsnCompType As String = "MYSQL"
    Public dsnCompStr As String = ""

    ''' <summary>The rows of the query; an empty table when it fails.</summary>
    Public Function getdata(ByVal sCompType As String, ByVal sConnStr As String, ByVal sQuery As String, ByVal ParamArray aParams() As MySqlParameter) As DataTable
        Dim dt As New DataTable
        Try
            Using cn As New MySqlConnection(sConnStr), da As New MySqlDataAdapter(sQuery, cn)
                da.SelectCommand.Parameters.AddRange(aParams)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            Trace.WriteLine(ex.Message & " - " & sQuery)
        End Try
        Return dt
    End Function

    ''' <summary>The first value of the first row as text; "" when there is none.</summary>
    Public Function getitem(ByVal sCompType As String, ByVal sConnStr As String, ByVal sQuery As String, ByVal ParamArray aParams() As MySqlParameter) As String
        Dim dt As DataTable = getdata(sCompType, sConnStr, sQuery, aParams)
        If dt.Rows.Count <= 0 OrElse dt.Columns.Count <= 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return ""
        Return dt.Rows(0)(0).ToString
    End Function

    ''' <summary>Runs the statements as one transaction, all or none; "" on success, else the server's message.</summary>
    Public Function exec_sql(ByVal sCompType As String, ByVal sConnStr As String, ByVal sQuery As String, ByVal ParamArray aParams() As MySqlParameter) As String
        Try
            Using cn As New MySqlConnection(sConnStr), cmd As New MySqlCommand(sQuery, cn)
                cn.Open()
                cmd.Parameters.AddRange(aParams)
                ' Disposing a transaction that a failing statement left uncommitted rolls it back.
                Using tr As MySqlTransaction = cn.BeginTransaction()
                    cmd.Transaction = tr
                    cmd.ExecuteNonQuery()
                    tr.Commit()
                End Using
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>True when a row of the table meets the condition.</summary>
    Public Function check_tranexist(ByVal sCompType As String, ByVal sConnStr As String, ByVal sTable As String, ByVal sCondition As String) As Boolean
        Return getdata(sCompType, sConnStr, "select 1 from " & sTable & " where " & sCondition & " limit 1").Rows.Count > 0
    End Function
End Module
