Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Each method runs one or two parameterised statements through DBHelper and keeps no state, so
    ''' a new instance can be made for every call.
    ''' </summary>
    Public Class CareDeskBLL
        ' The visit's nurse notes of a type, latest first.
        Public Function GetNurseNotes(ByVal ptNo As String, ByVal visitNo As String, ByVal type As String) As DataTable
            ' Rows entered at the same instant are ordered by NA_SLNO, newest number first, so the
            ' order is the same on every call.
            Return DBHelper.GetDataTable("SELECT NA_SLNO, ENT_DATE FROM NURSE_ASSESSMENT WHERE PT_NO = @pt AND VSC_SLNO = @vs AND NA_TYPE = @type ORDER BY ENT_DATE DESC, NA_SLNO DESC", "pt", ptNo, "vs", visitNo, "type", type)
        End Function

        ' The patient's assessment of a type for the doctor: the one numbered naSlno, else the latest entered at or before eventDate.
        ' previousDate gets the entry time (dd/MM/yyyy HH:mm:ss) of the assessment before it, "" when there is none.
        Public Function LoadPrevNextAssessments(ByVal eventDate As Date, ByVal naSlno As Integer, ByRef previousDate As String, ByVal ptNo As String, ByVal doCode As String, ByVal type As String) As DataTable
            ' Example: assessment 1 is entered at 09:00, assessment 2 at 12:00, and eventDate is
            ' 13:00. With naSlno 0, neither number matches, both rows pass the date test, and the
            ' 12:00 row comes first. With naSlno 1, (NA_SLNO = @sl) is true for row 1. True sorts
            ' above false in a descending order, so LIMIT 1 returns row 1 even though row 2 is
            ' later.
            Dim dt As DataTable = DBHelper.GetDataTable("SELECT NA_SLNO, ENT_DATE, NAD_ARRIVALTIME, NAC_DISCHARGETO, NAD_ADMDISTIME FROM NURSE_ASSESSMENT WHERE PT_NO = @pt AND DO_CODE = @do AND NA_TYPE = @type" &
                " AND (NA_SLNO = @sl OR ENT_DATE <= @ev) ORDER BY (NA_SLNO = @sl) DESC, ENT_DATE DESC, NA_SLNO DESC LIMIT 1", "pt", ptNo, "do", doCode, "type", type, "sl", naSlno, "ev", eventDate)
            ' Set before the lookup because the argument is ByRef, so with no assessment the
            ' caller gets "" rather than the value it passed in.
            previousDate = ""
            If dt.Rows.Count > 0 Then
                ' Takes a strictly earlier entry time than the chosen row, for the same patient,
                ' doctor and type. In the example above, choosing row 2 gives 09:00 and choosing
                ' row 1 gives nothing.
                Dim previous As DataTable = DBHelper.GetDataTable("SELECT ENT_DATE FROM NURSE_ASSESSMENT WHERE PT_NO = @pt AND DO_CODE = @do AND NA_TYPE = @type AND ENT_DATE < @ent ORDER BY ENT_DATE DESC LIMIT 1",
                    "pt", ptNo, "do", doCode, "type", type, "ent", dt.Rows(0)("ENT_DATE"))
                If previous.Rows.Count > 0 Then
                    ' Written in the pattern LoadCompExam parses with ConvertToDate. If the two
                    ' patterns differ, the parse fails and exam items are no longer filtered by
                    ' date.
                    previousDate = New GenFunction().GetDateString(previous.Rows(0)("ENT_DATE"), "dd/MM/yyyy HH:mm:ss")
                End If
            End If
            Return dt
        End Function

        ' The visit's saved summary that is not cancelled.
        Public Function loadERDischargeSummary(ByVal doCode As String, ByVal ptNo As String, ByVal visitNo As String, ByVal hoCode As String) As DataTable
            Return DBHelper.GetDataTable("SELECT * FROM ER_DISCHARGE_SUMMARY WHERE DO_CODE = @do AND PT_NO = @pt AND VSC_SLNO = @vs AND ODC_MHCODE = @ho AND ODC_CANCELLED = 'N' ORDER BY ODC_SLNO DESC",
                "do", doCode, "pt", ptNo, "vs", visitNo, "ho", hoCode)
        End Function

        ''' <summary>
        ''' True only when the insert reports exactly one row. The consultation key and entering
        ''' user come from opd, and every other value comes from er.
        ''' </summary>
        Public Function SaveERDischargeSummary(ByVal er As ERDischargeSummary, ByVal opd As OpConsultDto) As Boolean
            ' An unset arrival time (Date.MinValue) is sent as Nothing, which DBHelper binds as
            ' NULL. The cast to Object matters: without it, If would type both branches as Date,
            ' and Nothing would become Date.MinValue again.
            Return DBHelper.ExecuteNonQuery("INSERT INTO ER_DISCHARGE_SUMMARY (OPN_KEY, PT_NO, VSC_SLNO, DO_CODE, ODC_MHCODE, ODC_VISITDATE, ODC_DISDATE, ODC_ARRIVALTIME, ODC_NASLNO," &
                " ODC_ADMISSIONREASON, ODC_COMORBID, ODC_FINDINGS, ODC_DISCHARGECONDITION, ODC_OTHERINSTRUCTION, ODC_FOLLOWUPAPPREQ, ODC_MEDICATIONINSTRUCTION, ODC_DIETINSTRUCTION," &
                " ODC_HOMECAREINSTRUCTION, ODC_TRANSPORTATIONMODE, ODC_TRANSPORTATIONOTHDESC, ODC_SIGNAUTH, ODC_ENTBY) VALUES (@opn, @pt, @vs, @do, @ho, @visit, @dis, @arr, @nasl," &
                " @reason, @comorbid, @findings, @condition, @other, @followup, @medication, @diet, @homecare, @mode, @modedesc, @sign, @user)",
                "opn", opd.OpnKey, "pt", er.Ptno, "vs", er.Vistno, "do", er.Docode, "ho", er.mhcode, "visit", er.VisitDate, "dis", er.DischargeTime,
                "arr", If(er.ARRIVALTIME = Date.MinValue, Nothing, CType(er.ARRIVALTIME, Object)), "nasl", er.NASlno,
                "reason", er.ReasonOfAdmission, "comorbid", er.CoMorbid, "findings", er.SignificantFindings, "condition", er.ConditionOndischarge, "other", er.OtherInstructions,
                "followup", er.FollowUp, "medication", er.InstOnmedication, "diet", er.InstOnDiet, "homecare", er.HomeCareInst,
                "mode", er.ModeOfTrans, "modedesc", er.ModeOfTransreason, "sign", er.SignAuth, "user", opd.UserCode) = 1
        End Function

        ' Cancels the active summary of the patient's visit with the doctor at the hospital.
        Public Function CancelERDischargeSummary(ByVal er As ERDischargeSummary) As String
            ' Matches every active row of that patient, visit, doctor and hospital. Cancelled rows
            ' are left out, so a second call changes 0 rows.
            Dim count As Integer = DBHelper.ExecuteNonQuery("UPDATE ER_DISCHARGE_SUMMARY SET ODC_CANCELLED = 'Y' WHERE PT_NO = @pt AND VSC_SLNO = @vs AND DO_CODE = @do AND ODC_MHCODE = @ho AND ODC_CANCELLED = 'N'",
                "pt", er.Ptno, "vs", er.Vistno, "do", er.Docode, "ho", er.mhcode)
            Return If(count > 0, "Success", "Failed")
        End Function

        ''' <summary>
        ''' True only when a DOCTOR row has both this code and this password, so an unknown code
        ''' gives False just as a wrong password does.
        ''' </summary>
        Public Function ValidateUpdateDocPassword(ByVal doCode As String, ByVal password As String) As Boolean
            Return DBHelper.GetDataTable("SELECT DO_CODE FROM DOCTOR WHERE DO_CODE = @do AND DO_PASSWORD = @pw", "do", doCode, "pw", password).Rows.Count > 0
        End Function
    End Class
End Namespace
