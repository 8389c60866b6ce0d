' A patient's ER visit two days ago with one doctor at hospital H1, and what was recorded in it.
Public Class Visit
    ''' <summary>
    ''' The password holds an apostrophe so that the JSON call and the SQL comparison are tested
    ''' with one.
    ''' </summary>
    Public Const SignDoctor As String = "TDSIGN", Password As String = "pass'word", PlainDoctor As String = "TDPLAIN"
    ''' <summary>
    ''' A fresh random patient number keeps each Visit's rows apart from every other test's.
    ''' </summary>
    Public ReadOnly PtNo As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 12)
    ''' <summary>
    ''' Two days back keeps discharge times on the visit day in the past and after the visit date.
    ''' </summary>
    Public ReadOnly VisitDate As Date = Date.Today.AddDays(-2)
    Public ReadOnly DoCode As String
    Public ReadOnly OpnKey As Integer

    Shared Sub New()
        ' Runs once, before the first Visit. ON CONFLICT DO NOTHING lets repeated runs on the same
        ' database pass. Values follow DOCTOR's column order; SignDoctor gets sign setting 'Y' and
        ' PlainDoctor 'N'.
        Site.Sql("INSERT INTO DOCTOR VALUES (@sign, 'Dr Sign', @pw, 'Y'), (@plain, 'Dr Plain', 'x', 'N') ON CONFLICT DO NOTHING", "sign", SignDoctor, "pw", Password, "plain", PlainDoctor)
        ' The doubled quote escapes an apostrophe inside the SQL literal.
        Site.Sql("INSERT INTO USERS VALUES ('TN1', 'Nurse Ann'), ('TN2', 'Nurse O''Neil') ON CONFLICT DO NOTHING")
    End Sub

    Public Sub New(Optional ByVal doCode As String = SignDoctor)
        Me.DoCode = doCode
        ' RETURNING OPN_KEY hands the generated key back through ExecuteScalar. Visit number '1'
        ' and hospital H1 match Page and the HoCode that SignIn posts.
        OpnKey = CInt(Site.Sql("INSERT INTO OP_CONSULTATION (PT_NO, VSC_SLNO, DO_CODE, OPN_MHCODE, OPN_VISITDATE) VALUES (@pt, '1', @do, 'H1', @vd) RETURNING OPN_KEY",
                               "pt", PtNo, "do", doCode, "vd", VisitDate))
    End Sub

    Public ReadOnly Property Page As String
        Get
            Return "/EMR/ERDischargeSummary.aspx?Pt_No=" & PtNo & "&VisitNo=1&DoCode=" & DoCode & "&VisitDate=" & VisitDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        End Get
    End Property

    ' A time on the visit's day.
    Public Function At(ByVal hour As Integer) As Date
        Return VisitDate.AddHours(hour)
    End Function

    Public Sub Assess(ByVal entered As Date, ByVal dischargeTo As String)
        ' Every assessment has arrival 08:30 and discharge time 20:00 on the visit day; only the
        ' entry time and discharge-to vary.
        Site.Sql("INSERT INTO NURSE_ASSESSMENT (PT_NO, VSC_SLNO, DO_CODE, NA_TYPE, ENT_DATE, NAD_ARRIVALTIME, NAC_DISCHARGETO, NAD_ADMDISTIME) VALUES (@pt, '1', @do, 'ERASSESSMENT', @ent, @arr, @to, @dis)",
                 "pt", PtNo, "do", DoCode, "ent", entered, "arr", At(8).AddMinutes(30), "to", dischargeTo, "dis", At(20))
    End Sub

    Public Sub Exam(ByVal repKey As String, ByVal remarks As String, ByVal entered As Date)
        ' All items go into exam group 10.
        Site.Sql("INSERT INTO EMR_COMPEXAM (OPN_KEY, EDC_GROUP, PT_NO, DO_CODE, EDC_REPKEY, REMARKS, EDC_ENTDATE) VALUES (@opn, 10, @pt, @do, @rep, @rem, @ent)",
                 "opn", OpnKey, "pt", PtNo, "do", DoCode, "rep", repKey, "rem", remarks, "ent", entered)
    End Sub

    Public Function Saved(ByVal column As String) As Object
        ' Returns the column of an active summary for this patient, or Nothing when none is
        ' active.
        Return Site.Sql("SELECT " & column & " FROM ER_DISCHARGE_SUMMARY WHERE PT_NO = @pt AND ODC_CANCELLED = 'N'", "pt", PtNo)
    End Function
End Class
