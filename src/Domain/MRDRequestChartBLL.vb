Imports System.Globalization
Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' The charts that are wanted (direct requisitions, consultations, appointments) and the charts that are out.
    ''' The demand lists hold the rows with no chart out yet; a chart out takes the patient's chart out of the records room.
    ''' Dates come as "dd/MM/yyyy", or Nothing for no date filter; To is inclusive. A patient ID of "" means all patients.
    ''' </summary>
    Public Class MRDRequestChartBLL
        ' Columns every list takes from the patient (alias p): the chart's whereabouts (misschart 'P' in the records room,
        ' 'R' not in MRD, 'M' missing; ChartStatus NULL when available) and a consultation through EMR within @lastEMR days.
        Private Const PatientColumns As String =
            "p.PTNAME AS PTNAME, p.PTC_DESC AS PTC_DESC, p.PTC_SERVNO AS ptc_servno, p.PTC_MRDSERNO AS PTC_MRDSERNO, p.RACK AS RACK, " &
            "p.SCANNED AS PTC_SCANNED, p.MLC AS mlc, " &
            "CASE WHEN p.CHART_MISSING = 'Y' THEN 'M' WHEN EXISTS (SELECT 1 FROM CHART_OUT o WHERE o.PTNO = p.PTNO) THEN 'R' ELSE 'P' END AS misschart, " &
            "CASE WHEN p.CHART_MISSING = 'Y' THEN 'Chart missing' ELSE (SELECT 'Chart out to ' || o.TAKENBY || ' on ' || strftime('%d/%m/%Y %H:%M', o.OUTDATE) " &
            "FROM CHART_OUT o WHERE o.PTNO = p.PTNO ORDER BY o.SLNO DESC LIMIT 1) END AS ChartStatus, " &
            "CASE WHEN EXISTS (SELECT 1 FROM CONSULTATION e WHERE e.PTNO = p.PTNO AND e.EMR = 'Y' " &
            "AND julianday(@now) - julianday(e.VISITDATE) <= @lastEMR) THEN 'Y' ELSE 'N' END AS EMRCONSULT"

        ' 'Y' when the patient has more than one consultation in the date range.
        Private Const MultipleVisitColumn As String =
            "CASE WHEN (SELECT COUNT(*) FROM CONSULTATION m WHERE m.PTNO = p.PTNO " &
            "AND (@from IS NULL OR date(m.VISITDATE) BETWEEN @from AND @to)) > 1 THEN 'Y' ELSE 'N' END AS MultipleVisit"

        ' A demand list's row (alias r, v or a) has no chart out yet: the rule of the lists and of the saves.
        Private Const PendingNotOut As String = "NOT EXISTS (SELECT 1 FROM CHART_OUT o WHERE o.SOURCE = 'PENDING' AND o.REF_SLNO = r.SLNO)"
        ''' <summary>
        ''' A consultation chart out matches on both SLNO and DOCODE, so the same SLNO under another
        ''' doctor counts as a separate row.
        ''' </summary>
        Private Const ConsultNotOut As String = "NOT EXISTS (SELECT 1 FROM CHART_OUT o WHERE o.SOURCE = 'CONSULT' AND o.REF_SLNO = v.SLNO AND o.DOCODE = v.DOCODE)"
        ''' <summary>
        ''' An appointment's token is stored in REF_SLNO, and PTDDATE is compared as text, so the
        ''' saves write it through IsoDay in the same "yyyy-MM-dd" form.
        ''' </summary>
        Private Const AppointmentNotOut As String = "NOT EXISTS (SELECT 1 FROM CHART_OUT o WHERE o.SOURCE = 'APP' AND o.CSCODE = a.CSCODE" &
            " AND o.DOCODE = a.DOCODE AND o.REF_SLNO = a.DONTOKEN AND o.PTDDATE = a.PTDDATE)"

        Public Function GetPendingRequestChart(ByVal fromDate As String, ByVal toDate As String, ByVal ptno As String, ByVal lastEMR As Integer) As DataTable
            Return FilteredList("SELECT r.REQDATE AS REQDATE, r.SLNO AS SLNO, r.DOCODE AS DOCODE, '' AS CSCODE, '' AS VSC_MRDREMARKS, r.PTNO AS PTNO, " &
                        "'PENDING' AS MenuType, NULL AS CMC_CHECKINSLNO, r.OUTLET AS OUTLET, r.REQBY AS REQBY, d.DPC_DESC AS Dpc_Desc, '' AS SESION, " &
                        "'N' AS OPC_TOKEN_CHK, '' AS TOKEN, '' AS TSLNO, NULL AS BK_SLNO, 'N' AS REFDOCODE, r.EMERGENCY AS EMERGENCY, 'N' AS BARCODE, " &
                        "'N' AS VISITCANCEL, r.REQREMARKS AS REQREMARKS, NULL AS TAKENBY, r.CHARTPRINT AS CHARTPRINT, " & PatientColumns & ", " & MultipleVisitColumn &
                        " FROM CHART_REQUEST r JOIN PATIENT p ON p.PTNO = r.PTNO LEFT JOIN DOCTOR d ON d.DOCODE = r.DOCODE" &
                        " WHERE " & PendingNotOut &
                        " AND (@ptno = '' OR r.PTNO = @ptno) AND (@from IS NULL OR date(r.REQDATE) BETWEEN @from AND @to) ORDER BY r.REQDATE, r.SLNO",
                        fromDate, toDate, ptno, lastEMR)
        End Function

        ''' <summary>status "P": not printed, "Y": printed, "": all.</summary>
        Public Function GetConsultationRequestChartbypat(ByVal fromDate As String, ByVal toDate As String, ByVal ptno As String, ByVal status As String, ByVal lastEMR As Integer) As DataTable
            ' Status "P" becomes 'N' (not printed), "Y" stays 'Y', and "" or Nothing becomes '',
            ' which turns the print filter off; any other value is compared as it is. The inner
            ' JOIN to DOCTOR leaves out consultations whose doctor row is missing.
            Return FilteredList("SELECT v.VISITDATE AS REQDATE, v.SLNO AS SLNO, v.DOCODE AS DOCODE, '' AS CSCODE, v.MRDREMARKS AS VSC_MRDREMARKS, v.PTNO AS PTNO, " &
                        "'CONSULT' AS MenuType, v.CHECKINSLNO AS CMC_CHECKINSLNO, '' AS OUTLET, d.DONAME AS REQBY, d.DPC_DESC AS Dpc_Desc, v.SESION AS SESION, " &
                        "v.TOKEN_CHK AS OPC_TOKEN_CHK, v.TOKEN AS TOKEN, v.TSLNO AS TSLNO, v.BK_SLNO AS BK_SLNO, v.REFDOCODE AS REFDOCODE, v.EMERGENCY AS EMERGENCY, " &
                        "v.BARCODE AS BARCODE, v.VISITCANCEL AS VISITCANCEL, '' AS REQREMARKS, NULL AS TAKENBY, v.CHARTPRINT AS CHARTPRINT, " &
                        "v.USC_NAME AS Usc_Name, v.CNC_DESC AS Cnc_Desc, " & PatientColumns & ", " & MultipleVisitColumn &
                        " FROM CONSULTATION v JOIN PATIENT p ON p.PTNO = v.PTNO JOIN DOCTOR d ON d.DOCODE = v.DOCODE" &
                        " WHERE " & ConsultNotOut &
                        " AND (@print = '' OR v.CHARTPRINT = @print)" &
                        " AND (@ptno = '' OR v.PTNO = @ptno) AND (@from IS NULL OR date(v.VISITDATE) BETWEEN @from AND @to) ORDER BY v.VISITDATE, v.SLNO",
                        fromDate, toDate, ptno, lastEMR, "@print", If(status = "P", "N", If(status, "")))
        End Function

        ''' <summary>
        ''' PTDDATE is compared without date(), so the date range only works when the stored value
        ''' is a plain "yyyy-MM-dd" day. The token fills SLNO, TOKEN and TSLNO alike.
        ''' </summary>
        Public Function GetAppointmentChartRequest(ByVal fromDate As String, ByVal toDate As String, ByVal ptno As String, ByVal lastEMR As Integer) As DataTable
            Return FilteredList("SELECT a.PTDDATE AS REQDATE, a.DONTOKEN AS SLNO, a.DOCODE AS DOCODE, a.CSCODE AS CSCODE, '' AS VSC_MRDREMARKS, a.PTNO AS PTNO, " &
                        "'APP' AS MenuType, NULL AS CMC_CHECKINSLNO, '' AS OUTLET, a.BOOKEDBY AS REQBY, d.DPC_DESC AS Dpc_Desc, a.SESION AS SESION, " &
                        "'Y' AS OPC_TOKEN_CHK, a.DONTOKEN AS TOKEN, a.DONTOKEN AS TSLNO, a.BK_SLNO AS BK_SLNO, 'N' AS REFDOCODE, a.EMERGENCY AS EMERGENCY, " &
                        "'N' AS BARCODE, 'N' AS VISITCANCEL, '' AS REQREMARKS, NULL AS TAKENBY, a.CHARTPRINT AS CHARTPRINT, " & PatientColumns & ", " & MultipleVisitColumn &
                        " FROM APPOINTMENT a JOIN PATIENT p ON p.PTNO = a.PTNO JOIN DOCTOR d ON d.DOCODE = a.DOCODE" &
                        " WHERE " & AppointmentNotOut &
                        " AND (@ptno = '' OR a.PTNO = @ptno) AND (@from IS NULL OR a.PTDDATE BETWEEN @from AND @to) ORDER BY a.PTDDATE, a.DONTOKEN",
                        fromDate, toDate, ptno, lastEMR)
        End Function

        ''' <summary>type "A": all, "O": OP, "I": IP.</summary>
        Public Function ChartoutList(ByVal fromDate As String, ByVal toDate As String, ByVal ptno As String, ByVal type As String) As DataTable
            ' No not-out rule applies here, because every chart out is listed. Each LEFT JOIN also
            ' tests o.SOURCE, so at most one of r, v and a matches a row, and each COALESCE takes
            ' that source's value. lastEMR comes from the settings rather than the caller. Type
            ' "O" maps to OP, "I" to IP, and anything else to '', which means all.
            Return FilteredList("SELECT o.OUTDATE AS REQDATE, o.SLNO AS SLNO, IFNULL(o.DOCODE, '') AS DOCODE, o.CSCODE AS CSCODE, o.REMARKS AS VSC_MRDREMARKS, " &
                        "o.PTNO AS PTNO, 'CHARTOUT' AS MenuType, v.CHECKINSLNO AS CMC_CHECKINSLNO, IFNULL(r.OUTLET, '') AS OUTLET, " &
                        "COALESCE(r.REQBY, a.BOOKEDBY, d.DONAME) AS REQBY, d.DPC_DESC AS Dpc_Desc, COALESCE(v.SESION, a.SESION, '') AS SESION, " &
                        "IFNULL(v.TOKEN_CHK, 'Y') AS OPC_TOKEN_CHK, COALESCE(v.TOKEN, a.DONTOKEN, '') AS TOKEN, COALESCE(v.TSLNO, a.DONTOKEN, '') AS TSLNO, " &
                        "COALESCE(v.BK_SLNO, a.BK_SLNO) AS BK_SLNO, IFNULL(v.REFDOCODE, 'N') AS REFDOCODE, COALESCE(r.EMERGENCY, v.EMERGENCY, a.EMERGENCY) AS EMERGENCY, " &
                        "IFNULL(v.BARCODE, 'N') AS BARCODE, IFNULL(v.VISITCANCEL, 'N') AS VISITCANCEL, o.REMARKS AS REQREMARKS, o.TAKENBY AS TAKENBY, " &
                        "COALESCE(r.CHARTPRINT, v.CHARTPRINT, a.CHARTPRINT) AS CHARTPRINT, o.CTYPE AS CType, " & PatientColumns &
                        " FROM CHART_OUT o JOIN PATIENT p ON p.PTNO = o.PTNO LEFT JOIN DOCTOR d ON d.DOCODE = o.DOCODE" &
                        " LEFT JOIN CHART_REQUEST r ON o.SOURCE = 'PENDING' AND r.SLNO = o.REF_SLNO" &
                        " LEFT JOIN CONSULTATION v ON o.SOURCE = 'CONSULT' AND v.SLNO = o.REF_SLNO AND v.DOCODE = o.DOCODE" &
                        " LEFT JOIN APPOINTMENT a ON o.SOURCE = 'APP' AND a.CSCODE = o.CSCODE AND a.DOCODE = o.DOCODE AND a.DONTOKEN = o.REF_SLNO AND a.PTDDATE = o.PTDDATE" &
                        " WHERE (@ctype = '' OR o.CTYPE = @ctype)" &
                        " AND (@ptno = '' OR o.PTNO = @ptno) AND (@from IS NULL OR date(o.OUTDATE) BETWEEN @from AND @to) ORDER BY o.OUTDATE, o.SLNO",
                        fromDate, toDate, ptno, New MRDSettingsBLL().GetMRDSettngs().LastEMRConsultation,
                        "@ctype", If(type = "O", "OP", If(type = "I", "IP", "")))
        End Function

        ''' <summary>The patients (column Pt_no) with more than one consultation in the date range.</summary>
        Public Function GetMultipleVisit(ByVal fromDate As String, ByVal toDate As String, ByVal ptno As String) As DataTable
            ' @lastEMR is not used by this SQL, so 0 is passed only to fill FilteredList's
            ' signature. HAVING COUNT(*) > 1 returns a patient once, however many consultations
            ' they have in the range.
            Return FilteredList("SELECT PTNO AS Pt_no FROM CONSULTATION WHERE (@ptno = '' OR PTNO = @ptno)" &
                        " AND (@from IS NULL OR date(VISITDATE) BETWEEN @from AND @to) GROUP BY PTNO HAVING COUNT(*) > 1",
                        fromDate, toDate, ptno, 0)
        End Function

        ''' <summary>
        ''' INSERT ... SELECT with the not-out rule makes a repeated save of the same SLNO insert
        ''' nothing, so a requisition is charted out at most once. An SLNO that matches no
        ''' requisition inserts nothing and raises no error. CTYPE is copied from the requisition's
        ''' VISITTYPE.
        ''' </summary>
        Public Function SavePendingChartout(ByVal charts As List(Of MRDRequestChartDto)) As Boolean
            Return ExecuteEach(charts, "INSERT INTO CHART_OUT (SOURCE, REF_SLNO, DOCODE, PTNO, CTYPE, TAKENBY, REMARKS, OUTDATE)" &
                               " SELECT 'PENDING', r.SLNO, r.DOCODE, r.PTNO, r.VISITTYPE, @taken, @remarks, @now FROM CHART_REQUEST r WHERE r.SLNO = @slno" &
                               " AND " & PendingNotOut,
                               Function(chart, now) {"@taken", chart.RRC_TAKEN, "@remarks", chart.Remarks, "@now", now, "@slno", chart.RR_SLNO})
        End Function

        ''' <summary>
        ''' Only the ticked consultations are inserted, always as CTYPE 'OP'; the not-out rule is
        ''' keyed on SLNO and doctor, the same key used for matching.
        ''' </summary>
        Public Function SaveConsultChartout(ByVal charts As List(Of MRDVisitChartDto)) As Boolean
            Return ExecuteEach(charts.Where(Function(c) c.Checked), "INSERT INTO CHART_OUT (SOURCE, REF_SLNO, DOCODE, PTNO, CTYPE, TAKENBY, REMARKS, OUTDATE)" &
                               " SELECT 'CONSULT', v.SLNO, v.DOCODE, v.PTNO, 'OP', @taken, @remarks, @now FROM CONSULTATION v WHERE v.SLNO = @slno AND v.DOCODE = @docode" &
                               " AND " & ConsultNotOut,
                               Function(chart, now) {"@taken", chart.RRC_TAKEN, "@remarks", chart.Remarks, "@now", now, "@slno", chart.RR_SLNO, "@docode", chart.DoCode})
        End Function

        Public Function SaveAppointmentChartout(ByVal charts As List(Of MRDAdvancdeBookChartDto)) As Boolean
            Return ExecuteEach(charts, "INSERT INTO CHART_OUT (SOURCE, REF_SLNO, DOCODE, CSCODE, PTDDATE, PTNO, CTYPE, TAKENBY, REMARKS, OUTDATE)" &
                               " SELECT 'APP', a.DONTOKEN, a.DOCODE, a.CSCODE, a.PTDDATE, a.PTNO, 'OP', @taken, @remarks, @now FROM APPOINTMENT a" &
                               " WHERE a.CSCODE = @cscode AND a.DOCODE = @docode AND a.DONTOKEN = @token AND a.PTDDATE = @date" &
                               " AND " & AppointmentNotOut,
                               Function(chart, now) {"@taken", chart.TakenBy, "@remarks", chart.Remarks, "@now", now, "@cscode", chart.CSCode, "@docode", chart.DoCode,
                                                     "@token", chart.DonToken, "@date", IsoDay(chart.PTDDate)})
        End Function

        ''' <summary>
        ''' Only marks the requisition printed; it does not check whether a chart out exists. An
        ''' unknown SLNO updates no row, yet the method still returns True.
        ''' </summary>
        Public Function PrintPendingChartout(ByVal charts As List(Of MRDRequestChartDto)) As Boolean
            Return ExecuteEach(charts, "UPDATE CHART_REQUEST SET CHARTPRINT = 'Y' WHERE SLNO = @slno", Function(chart, now) {"@slno", chart.RR_SLNO})
        End Function

        Public Function PrintAppointmentChartout(ByVal charts As List(Of MRDAdvancdeBookChartDto)) As Boolean
            ' The same four-column key as the appointment chart out, with the date sent through
            ' IsoDay so that the text matches.
            Return ExecuteEach(charts, "UPDATE APPOINTMENT SET CHARTPRINT = 'Y' WHERE CSCODE = @cscode AND DOCODE = @docode AND DONTOKEN = @token AND PTDDATE = @date",
                               Function(chart, now) {"@cscode", chart.CSCode, "@docode", chart.DoCode, "@token", chart.DonToken, "@date", IsoDay(chart.PTDDate)})
        End Function

        ''' <summary>Stores the records department's remark on consultations. The page hands the text in quoted for a SQL literal ('' for ').</summary>
        Public Function SaveRemarksChartout(ByVal remarks As List(Of MRDRRemarksDto)) As Boolean
            ' Replace undoes the page's SQL quoting before the value is bound as a parameter, so
            ' "it''s" is stored as "it's". Remarks must not be Nothing, because Replace is called
            ' on it.
            Return ExecuteEach(remarks, "UPDATE CONSULTATION SET MRDREMARKS = @remarks WHERE SLNO = @slno AND DOCODE = @docode",
                               Function(remark, now) {"@remarks", remark.Remarks.Replace("''", "'"), "@slno", remark.RR_SLNO, "@docode", remark.DoCode})
        End Function

        ''' <summary>Stores a chart out's description; False when no chart out has these keys. The text comes quoted as in SaveRemarksChartout.</summary>
        Public Function SaveChartDescription(ByVal slno As String, ByVal doCode As String, ByVal description As String) As Boolean
            ' IFNULL(DOCODE, '') compared with If(doCode, "") lets a chart out with no doctor be
            ' found by passing "" or Nothing. The result is True only when at least one row
            ' changed.
            Using connection = MRDDatabase.Open()
                Return MRDDatabase.Execute(connection, "UPDATE CHART_OUT SET REMARKS = @description WHERE SLNO = @slno AND IFNULL(DOCODE, '') = @docode",
                                           "@description", description.Replace("''", "'"), "@slno", slno, "@docode", If(doCode, "")) > 0
            End Using
        End Function

        Private Function FilteredList(ByVal sql As String, ByVal fromDate As String, ByVal toDate As String, ByVal ptno As String, ByVal lastEMR As Integer, ByVal ParamArray more() As Object) As DataTable
            ' Every list's SQL can rely on these five parameters. A ptno of Nothing becomes "",
            ' which means all patients. @now is local time in DATETIME text, so julianday(@now)
            ' can be compared with the stored visit times.
            Dim filters As New List(Of Object) From {"@from", IsoDate(fromDate), "@to", IsoDate(toDate), "@ptno", If(ptno, ""), "@lastEMR", lastEMR,
                                                     "@now", Timestamp()}
            ' Extra name and value pairs, such as "@print" and its value, follow the common ones.
            filters.AddRange(more)
            Return MRDDatabase.Query(sql, filters.ToArray())
        End Function

        ' "dd/MM/yyyy" as SQLite's "yyyy-MM-dd"; Nothing (no filter) for no date or one that does not parse.
        Private Shared Function IsoDate(ByVal text As String) As String
            Dim value As Date
            ' ConvertToDate trims the text and needs exactly two-digit days and months, so a
            ' single-digit day does not parse; it then returns Nothing, and the date filter is
            ' dropped.
            If Not New GenFunction().ConvertToDate(text, value, "dd/MM/yyyy") Then Return Nothing
            Return IsoDay(value)
        End Function

        Private Shared Function IsoDay(ByVal value As Date) As String
            ' The invariant culture keeps the digits and separators fixed whatever the server's
            ' culture. "yyyy-MM-dd" text sorts in date order, which BETWEEN relies on.
            Return value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        End Function

        ' Now, as the database's DATETIME text.
        Private Shared Function Timestamp() As String
            ' Matches SQLite's DATETIME text, so julianday and strftime can read the stored
            ' OUTDATE.
            Return Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ' Runs the statement once for each item, in one transaction; the parameters may use the time of the save.
        Private Shared Function ExecuteEach(Of T)(ByVal items As IEnumerable(Of T), ByVal sql As String, ByVal parameters As Func(Of T, String, Object())) As Boolean
            ' One timestamp for the whole save, so every row written in a batch gets the same
            ' OUTDATE.
            Dim now = Timestamp()
            ' If any statement throws, Commit is never reached; disposing the uncommitted
            ' transaction rolls back the whole batch, and the exception reaches the caller instead
            ' of a False result.
            Using connection = MRDDatabase.Open(), transaction = connection.BeginTransaction()
                For Each item In items
                    ' The lambda builds each item's name and value pairs and is given the shared
                    ' timestamp for @now.
                    MRDDatabase.Execute(connection, sql, parameters(item, now))
                Next
                transaction.Commit()
                Return True
            End Using
        End Function
    End Class
End Namespace
