Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Reads the theatres and their bookings from the database that Web.config names under OT.
    ''' </summary>
    Public Class TheaterBLL
        ''' <summary>
        ''' TH_CODE and THC_DESC of the theatres by THC_DESC: all of them for "", else the one with that code.
        ''' </summary>
        Public Function GetTheatreDetails(code As String) As DataTable
            Return Fill("SELECT ""TH_CODE"", ""THC_DESC"" FROM theatre_master WHERE @code = '' OR ""TH_CODE"" = @code ORDER BY ""THC_DESC""",
                        New NpgsqlParameter("code", code))
        End Function

        Private Function Fill(sql As String, ParamArray parameters() As NpgsqlParameter) As DataTable
            Dim table As New DataTable
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("OT").ConnectionString),
                  adapter As New NpgsqlDataAdapter(sql, connection)
                adapter.SelectCommand.Parameters.AddRange(parameters)
                adapter.Fill(table)
            End Using
            Return table
        End Function
    End Class
End Namespace
