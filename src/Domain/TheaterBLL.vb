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

        ''' <summary>
        ''' The bookings from fromDate to toDate, both included, of the theatre with that code ("All" for every
        ''' theatre): detailed, one row a booking by date and number; else the number of bookings of each
        ''' theatre and status.
        ''' </summary>
        Public Function GetBookingStatus(fromDate As Date, toDate As Date, theatre As String, detailed As Boolean) As DataTable
            Dim sql = If(detailed,
                "SELECT b.""BOOKING_NO"" AS ""Booking No"", to_char(b.""BOOKING_DATE"", 'DD/MM/YYYY') AS ""Date"", t.""THC_DESC"" AS ""Theatre"", " &
                "b.""PATIENT_NAME"" AS ""Patient"", b.""SURGERY"" AS ""Surgery"", b.""STATUS"" AS ""Status""",
                "SELECT t.""THC_DESC"" AS ""Theatre"", b.""STATUS"" AS ""Status"", count(*) AS ""Bookings""") &
                " FROM ot_booking b JOIN theatre_master t ON t.""TH_CODE"" = b.""TH_CODE""" &
                " WHERE b.""BOOKING_DATE"" BETWEEN @from AND @to AND (@theatre = 'All' OR b.""TH_CODE"" = @theatre)" &
                If(detailed, " ORDER BY b.""BOOKING_DATE"", b.""BOOKING_NO""", " GROUP BY t.""THC_DESC"", b.""STATUS"" ORDER BY 1, 2")
            Return Fill(sql, New NpgsqlParameter("from", fromDate.Date), New NpgsqlParameter("to", toDate.Date), New NpgsqlParameter("theatre", theatre))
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
