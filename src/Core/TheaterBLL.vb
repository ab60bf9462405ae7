Namespace Cylaza.Sysatro.CAS.Core
    Public Class TheaterBLL
        ''' <summary>Theatres; "" gives all of them.</summary>
        Public Function GetTheatreDetails(ByVal theatreCode As String) As DataTable
            ' "@p0 = ''" lets an empty code match every row. So "" returns all theatres, while
            ' "TH1" returns only the row whose th_code is TH1.
            Return Query("SELECT th_code AS ""TH_CODE"", thc_desc AS ""THC_DESC"", ou_code AS ""OU_CODE"", mh_code AS ""MH_CODE"" " &
                         "FROM theatre WHERE @p0 = '' OR th_code = @p0", theatreCode)
        End Function

        ''' <summary>Operating tables with their theatre's name; "" for either code gives all, by theatre then table name.</summary>
        Public Function GetTheatreTableDetails(ByVal tableCode As String, ByVal theatreCode As String) As DataTable
            ' The two filters are independent, so either code can be empty on its own. The inner
            ' join drops operating tables whose th_code matches no theatre.
            Return Query("SELECT o.th_code AS ""TH_CODE"", t.thc_desc AS ""THC_DESC"", o.ot_code AS ""OT_CODE"", o.otc_desc AS ""OTC_DESC"" " &
                         "FROM operating_table o JOIN theatre t ON t.th_code = o.th_code " &
                         "WHERE (@p0 = '' OR o.ot_code = @p0) AND (@p1 = '' OR o.th_code = @p1) ORDER BY t.thc_desc, o.otc_desc", tableCode, theatreCode)
        End Function

        ''' <summary>The bookings of one day in the theatres of an outlet and hospital.</summary>
        Public Function GetAppointmentDetails(ByVal day As Date, ByVal outletCode As String, ByVal hospitalCode As String) As DataTable
            ' Only the start time is tested. day.Date strips the time, so 5 Mar 14:00 selects
            ' bookings starting from 5 Mar 00:00 up to, but not including, 6 Mar 00:00. Bookings
            ' are kept only when their theatre's ou_code and mh_code both match.
            Return Query("SELECT b.th_code AS ""TH_CODE"", b.ot_code AS ""OT_CODE"", b.tbd_date AS ""TBD_DATE"", b.tbd_enddate AS ""TBD_ENDDATE"", " &
                         "b.thn_hours AS ""THN_HOURS"", b.src_desc AS ""SRC_DESC"", b.tbc_status AS ""TBC_STATUS"" " &
                         "FROM theatre_booking b JOIN theatre t ON t.th_code = b.th_code " &
                         "WHERE b.tbd_date >= @p0 AND b.tbd_date < @p0 + interval '1 day' AND t.ou_code = @p1 AND t.mh_code = @p2", day.Date, outletCode, hospitalCode)
        End Function
    End Class
End Namespace
