Imports System.Configuration
Imports Npgsql

''' <summary>Bleedings inserted for a test, as the hospital system's bleeding screen stores them.</summary>
Module TestData

    Public Const HoCode As String = "HO1"

    ''' <summary>A text no earlier run has used.</summary>
    Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 10).ToUpper()
    End Function

    Function Sql(text As String, ParamArray values() As Object) As Object
        Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            connection.Open()
            Dim command As New NpgsqlCommand(text, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("p" & i, values(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A bleeding of 450.4 ml, of the group (A positive by default), bled bleedDaysAgo days ago; returns its code.</summary>
    Function InsertBleeding(Optional bleedDaysAgo As Integer = 1, Optional bloodGroup As String = "APOS") As Integer
        Return CInt(Sql("INSERT INTO bb_bleeding_details (bbbd_hocode, bbbd_bleeddate, bbbd_wholebloodbagno, bbbd_regptno, bbbd_rack, bbbd_bloodvolume, " &
                        "bbbd_segmentno, bbbd_lotno, bbbd_bgc_code) VALUES (@p0, current_date - @p1, @p2, 'REG1', 'Rack 1', 450.4, @p3, 'LOT1', @p4) RETURNING bbbd_code",
                        HoCode, bleedDaysAgo, Unique("WB"), Unique("SG"), If(bloodGroup, CObj(DBNull.Value))))
    End Function

End Module
