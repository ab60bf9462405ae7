' Code-behind for a theatre calendar page that shows a week of operating-table bookings. On page
' load it checks the session, fills the theatre drop-down filtered by the session's hospital and
' outlet codes, stores today's date in a hidden field as dd/MM/yyyy, and fills the hospital
' header. The shared web methods take that same dd/MM/yyyy string: SetNextDate and SetPrevDate
' shift it by seven days, and LoadCalendarView returns the HTML grid for the seven days starting
' at that date for the chosen theatre. The value "0" from the drop-down means all theatres.
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Sysatro.CAS.Core
Imports System.Web.Script.Serialization
Imports System.Web.Services

Partial Class Theatre_TheatreCalendarView
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Per-page helper used by the instance methods; the shared web methods cannot reach instance
    ''' fields, so each one creates its own GenFunction.
    ''' </summary>
    Private _genFun As New GenFunction
    ''' <summary>
    ''' Any exception from the session check or the loaders is logged, not rethrown, so the page
    ''' still renders with whatever was filled before the failure.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '----- Check the session
            _genFun.CheckSession()

            '----- Loading TheatreList
            LoadTheatres()

            '----- current date 
            hidCurDate.Value = _genFun.GetDateString(Date.Now.Date, "dd/MM/yyyy")

            '----- Hospital information
            LoadHospitalInfo()
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Binds the theatre drop-down. Only the "WE" module value of Cmodule filters by hospital code
    ''' alone; every other request also filters by outlet code.
    ''' </summary>
    Private Sub LoadTheatres()
        Dim Ocode As String = ""
        If Not Session("OutletCode") Is Nothing Then
            Ocode = Session("OutletCode").ToString.Trim
        End If
        ' Unlike OutletCode, HoCode is not null-checked, so it must be in session before this
        ' runs.
        Dim Hocode As String = Session("HoCode").ToString.Trim
        Dim objTheatreBLL As New TheaterBLL()
        Dim dtTheatre As DataTable = objTheatreBLL.GetTheatreDetails("")
        If Not IsNothing(dtTheatre) AndAlso dtTheatre.Rows.Count > 0 Then
            If Not IsNothing(Request("Cmodule")) AndAlso Request("Cmodule").Trim = "WE" Then
                ' If the filter matches no rows, dtTheatre keeps the full unfiltered table rather
                ' than becoming empty. Matching rows come back sorted by THC_DESC.
                If dtTheatre.Select("[MH_CODE] = '" & Hocode & "'", " [THC_DESC] ASC").Count > 0 Then
                    dtTheatre = dtTheatre.Select("[MH_CODE] = '" & Hocode & "'", " [THC_DESC] ASC").CopyToDataTable()
                End If
            Else
                If dtTheatre.Select("[OU_CODE]='" & Ocode & "'" & " AND [MH_CODE] = '" & Hocode & "'", " [THC_DESC] ASC").Count > 0 Then
                    dtTheatre = dtTheatre.Select("[OU_CODE]='" & Ocode & "'" & " AND [MH_CODE] = '" & Hocode & "'", " [THC_DESC] ASC").CopyToDataTable()
                End If
            End If

            If dtTheatre.Rows.Count > 0 Then
                ddlTheatreList.DataSource = dtTheatre
                ddlTheatreList.DataTextField = "THC_DESC"
                ddlTheatreList.DataValueField = "TH_CODE"
                ddlTheatreList.DataBind()
                ' The "--All--" entry goes in at index 1, after the first theatre, not at the top.
                ' Its value "0" is what LoadCalendarView turns into an empty theatre code.
                ddlTheatreList.Items.Insert(1, New ListItem("--All--", "0"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Param must contain the keys TheatreCode and CurrentDate. A missing key throws inside the Try
    ''' and yields "". The grid has one row per operating table and one column per day.
    ''' </summary>
    <WebMethod()> Public Shared Function LoadCalendarView(ByVal Param As Dictionary(Of String, String)) As String
        Try
            Dim sb As New System.Text.StringBuilder
            Dim Theatrecode As String = Param("TheatreCode").Trim
            Dim hocode As String = CType(HttpContext.Current.Session("HoCode"), String)
            Dim ocode As String = CType(HttpContext.Current.Session("OutletCode"), String)
            Dim filterstring As String = ""

            ' An empty theatre code is passed to GetTheatreTableDetails for the "--All--" choice.
            If Theatrecode = "0" Then Theatrecode = ""

            Dim _genFun As New GenFunction
            Dim curDate As Date = New Date
            ' An unparsable CurrentDate falls back to today instead of failing.
            If Not _genFun.ConvertToDate(Param("CurrentDate"), curDate, "dd/MM/yyyy") Then curDate = Date.Now.Date

            ' The loops run from 0 to DaysDef inclusive, so 6 gives seven day columns.
            Dim DaysDef As Integer = 6
            Dim ColEachW As Decimal = 0

            '----- TableHeader
            sb.AppendLine("<table id='tblCalander' style='width:100%;height:50px;' cellpadding='2' cellspacing='0' border='1'>")
            sb.AppendLine("<tr>")
            sb.AppendLine("<th style='width:8%;text-align:left;'>")
            sb.AppendLine(" Operation Table ")
            sb.AppendLine("</th>")
            For Cnt As Integer = 0 To DaysDef
                ' The first column takes 8%, leaving 92% for the seven days: 92 / 7 is about
                ' 13.14% each, and 8 + 7 × 13.14 is about 100.
                ColEachW = 92 / 7
                sb.AppendLine("<th style='width:" & ColEachW & "%;'>")
                sb.AppendLine(_genFun.GetDateString(curDate.AddDays(Cnt), "dddd, dd MMM yyyy"))
                sb.AppendLine("</th>")
            Next
            sb.AppendLine("</tr>")

            Dim curTheatreTableList As DataTable
            '----- Load the Operating Theatre Table master by Theatre code
            Dim objTheatreBLL As New TheaterBLL()
            curTheatreTableList = objTheatreBLL.GetTheatreTableDetails("", Theatrecode)

            '----- Create the html based on list
            For Each dtr As DataRow In curTheatreTableList.Select()
                sb.AppendLine("<tr>")
                sb.AppendLine("<td style='width:8%;'>")
                ' When all theatres are shown, the theatre name is prefixed so tables from
                ' different theatres can be told apart.
                If Theatrecode = "" Then
                    sb.AppendLine(HttpUtility.HtmlEncode(Convert.ToString(dtr("THC_DESC"))) & " - " & HttpUtility.HtmlEncode(Convert.ToString(dtr("OTC_DESC"))))
                Else
                    sb.AppendLine(HttpUtility.HtmlEncode(Convert.ToString(dtr("OTC_DESC"))))
                End If

                sb.AppendLine("</td>")

                For Cnt As Integer = 0 To DaysDef
                    ColEachW = 92 / 7
                    sb.AppendLine("<td style='width:" & ColEachW & "%;'>")
                    Dim dtBookingList As DataTable
                    '----- Load the Booking List
                    dtBookingList = objTheatreBLL.GetAppointmentDetails(curDate.AddDays(Cnt), ocode, hocode)

                    ' The day's bookings are narrowed to this row's theatre and table codes and
                    ' ordered by start time.
                    filterstring = "[TH_CODE]='" & dtr("TH_CODE").ToString.Trim & "' AND "
                    filterstring = filterstring & " [OT_CODE]='" & dtr("OT_CODE").ToString.Trim & "'"
                    For Each bkgRow As DataRow In dtBookingList.Select(filterstring, "TBD_DATE ASC")
                        ' Times come from formatted dates, not free text, so they are not
                        ' HTML-encoded. The hh:mm tt format gives 12-hour times with AM/PM.
                        sb.AppendLine("<div class='TimeDiv'>" & _genFun.GetDateString(bkgRow("TBD_DATE"), "hh:mm tt") & " - " & _genFun.GetDateString(bkgRow("TBD_ENDDATE"), "hh:mm tt") & "</div>")
                        sb.AppendLine("<div class='SurgeryHourDiv' title='Surgery Duration'>" & HttpUtility.HtmlEncode(Convert.ToString(bkgRow("THN_HOURS"))) & "</div>")
                        ' The surgery name is title-cased before encoding, so an all-caps name
                        ' shows as title case.
                        sb.AppendLine("<div class='SurgeryNameDiv' title='Surgery Name'>" & HttpUtility.HtmlEncode(StrConv(Convert.ToString(bkgRow("SRC_DESC")), VbStrConv.ProperCase)) & "</div>")
                        ' Each known status code maps to a short label with a tooltip; note that
                        ' "ARD" displays as "ARR". An unrecognised status emits no status div.
                        Select Case bkgRow("TBC_STATUS").ToString.Trim
                            Case "BKD"
                                sb.AppendLine("<div class='BookStatusDiv' title='Booked'>BKD</div>")
                            Case "ARD"
                                sb.AppendLine("<div class='BookStatusDiv' title='Arrived'>ARR</div>")
                            Case "POR"
                                sb.AppendLine("<div class='BookStatusDiv' title='Pre Operative Room'>POR</div>")
                            Case "ANS"
                                sb.AppendLine("<div class='BookStatusDiv' title='Anaesthesia Started'>ANS</div>")
                            Case "SRS"
                                sb.AppendLine("<div class='BookStatusDiv' title='Surgery Started'>SRS</div>")
                            Case "SRC"
                                sb.AppendLine("<div class='BookStatusDiv' title='Surgery Completed'>SRC</div>")
                            Case "POE"
                                sb.AppendLine("<div class='BookStatusDiv' title='Post Operatve Room'>POE</div>")
                        End Select
                    Next
                    sb.AppendLine("</td>")
                Next
                sb.AppendLine("</tr>")
            Next
            sb.AppendLine("</table>")
            Return sb.ToString
        Catch ex As Exception
            ' Any failure is logged and yields an empty string, so the caller gets no grid.
            Call New GenFunction().AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Moves the week forward by seven days and returns it in the same dd/MM/yyyy format. The
    ''' result of ConvertToDate is not checked, so the output depends on what it leaves in CurDate.
    ''' </summary>
    <WebMethod()> Public Shared Function SetNextDate(ByVal Data As String) As String
        Dim _genFun As New GenFunction
        Dim CurDate As Date = New Date
        _genFun.ConvertToDate(Data, CurDate, "dd/MM/yyyy")
        CurDate = CurDate.AddDays(7)
        Return _genFun.GetDateString(CurDate, "dd/MM/yyyy")
    End Function
    ''' <summary>
    ''' Mirror of SetNextDate, stepping back seven days.
    ''' </summary>
    <WebMethod()> Public Shared Function SetPrevDate(ByVal Data As String) As String
        Dim _genFun As New GenFunction
        Dim CurDate As Date = New Date
        _genFun.ConvertToDate(Data, CurDate, "dd/MM/yyyy")
        CurDate = CurDate.AddDays(-7)
        Return _genFun.GetDateString(CurDate, "dd/MM/yyyy")
    End Function

    ''' <summary>
    ''' Only the first hospital row is used. The name replaces the header only when it is non-empty.
    ''' </summary>
    Private Sub LoadHospitalInfo()
        Dim objHospitalBLL As New HospitalBLL()
        Dim dtHospital As DataTable = objHospitalBLL.RetrieveAsDt()

        Dim hoDetails As String = ""
        If dtHospital.Rows.Count > 0 Then
            If dtHospital.Rows(0)("HospitalName").ToString.Length > 0 Then
                headerhosname.InnerHtml = HttpUtility.HtmlEncode(Convert.ToString(dtHospital.Rows(0)("HospitalName")))
            End If
            ' Each field is encoded and followed by <br/>, so blank address fields still produce
            ' empty lines. The e-mail, added last, has no trailing break.
            hoDetails = hoDetails & HttpUtility.HtmlEncode(Convert.ToString(dtHospital.Rows(0)("HospitalAddress1"))) & "<br/>"
            hoDetails = hoDetails & HttpUtility.HtmlEncode(Convert.ToString(dtHospital.Rows(0)("HospitalAddress2"))) & "<br/>"
            hoDetails = hoDetails & HttpUtility.HtmlEncode(Convert.ToString(dtHospital.Rows(0)("HospitalAddress3"))) & "<br/>"
            hoDetails = hoDetails & HttpUtility.HtmlEncode(Convert.ToString(dtHospital.Rows(0)("HospitalAddress4"))) & "<br/>"
            hoDetails = hoDetails & HttpUtility.HtmlEncode(Convert.ToString(dtHospital.Rows(0)("HospitalPhone"))) & "<br/>"
            hoDetails = hoDetails & HttpUtility.HtmlEncode(Convert.ToString(dtHospital.Rows(0)("HospitalWeb"))) & "<br/>"
            hoDetails = hoDetails & HttpUtility.HtmlEncode(Convert.ToString(dtHospital.Rows(0)("HospitalEmail")))
        End If
        ' With no hospital row, the details block is set to an empty string.
        hosDetails.InnerHtml = hoDetails
    End Sub
End Class
