' Each job of the ER discharge summary page, driven through the running site.
Public Class DischargeSummaryTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own cookies and therefore
    ''' its own session.
    ''' </summary>
    Private ReadOnly browser As New Site()

    ''' <summary>
    ''' The discharge box's text form, with minutes but no seconds, used both to post a time and to
    ''' compare the box's content.
    ''' </summary>
    Private Shared Function DischargeText(ByVal value As Date) As String
        Return value.ToString("dd/MM/yyyy HH:mm", CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub NewVisitorIsSentToSignInAndBackToThePage()
        Dim erVisit As New Visit()
        browser.Open(erVisit.Page)
        ' CheckSession redirects the visitor who is not signed in, and HttpClient follows the
        ' redirect, so Path is the sign-in URL with the page's address in ReturnUrl.
        Assert.StartsWith("/Login.aspx?ReturnUrl=", browser.Path)
        browser.SignIn()
        ' After sign-in, the visitor lands back on the same page with its query string.
        Assert.Equal(erVisit.Page, browser.Path)
        Assert.NotNull(browser.Element("btSave"))
    End Sub

    <Fact>
    Public Sub ShowsWhatWasRecordedInTheVisit()
        Dim erVisit As New Visit()
        ' This is the only assessment, so previousDate is "" and every exam item below counts.
        erVisit.Assess(erVisit.At(9), "S")
        erVisit.Exam("CHIEFCOMPLAINTS", "Chest pain", erVisit.At(10))
        erVisit.Exam("COMORBIDS", "Diabetes", erVisit.At(10))
        erVisit.Exam("SIGNIFICANT", "ECG normal", erVisit.At(10))
        ' Two items with the same key are expected joined by a comma, in the order they were
        ' added.
        erVisit.Exam("SIGNIFICANT", "Troponin low", erVisit.At(11))
        erVisit.Exam("DISCHARGECONDITION", "Stable", erVisit.At(11))
        erVisit.Exam("SPECIALCOMMENTS", "Rest", erVisit.At(11))
        ' The test expects the ICD_TYPE 1 row under Principal Diagnosis and the 0 row under
        ' Secondary Diagnosis.
        Site.Sql("INSERT INTO PATIENT_DIAGNOSIS (PT_NO, OPN_KEY, ICD_CODE, ICD_DESC, ICD_LEVEL, ICD_TYPE) VALUES (@pt, @opn, 'I10', 'Hypertension', 2, 0), (@pt, @opn, 'R07.9', 'Chest pain', 1, 1)",
                 "pt", erVisit.PtNo, "opn", erVisit.OpnKey)
        ' GIVENBY and CHECKEDBY hold user codes. The page is expected to show the USERS short
        ' names, with the apostrophe HTML-encoded.
        Site.Sql("INSERT INTO ER_INFUSION (OPN_KEY, FLUIDNAME, GIVENBY, CHECKEDBY) VALUES (@opn, 'Normal saline', 'TN1', 'TN2')", "opn", erVisit.OpnKey)
        ' Stored in capitals, and expected on the page in title case.
        Site.Sql("INSERT INTO ER_MEDICATION (OPN_KEY, EDITTIME, FULLMEDICINENAME, GIVENBY) VALUES (@opn, @t, 'ASPIRIN 300MG TAB', 'TN1')", "opn", erVisit.OpnKey, "t", erVisit.At(9))

        browser.OpenSignedIn(erVisit.Page)
        Dim fields As Dictionary(Of String, String) = browser.FormFields()
        ' The arrival time comes from the assessment's NAD_ARRIVALTIME, 08:30 on the visit day,
        ' shown with seconds.
        Assert.Equal(erVisit.At(8).AddMinutes(30).ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture), fields("txtArrivalTime"))
        Assert.Equal(DischargeText(erVisit.At(20)), fields("txtAdmissDischargeTime"))
        Assert.Equal("Chest pain", fields("txtreason"))
        Assert.Equal("Diabetes", fields("txtCoMorbid"))
        Assert.Equal("ECG normal, Troponin low", fields("txtSignificantFindings"))
        Assert.Equal("Stable", fields("txtConditionOnDischarge"))
        Assert.Equal("Rest", fields("txtotherinst"))
        ' Discharge-to "S" on the assessment is expected to select transport mode 1.
        Assert.Equal("1", fields("RadModeOfTrans"))
        Dim principal As Integer = browser.Html.IndexOf("Principal Diagnosis")
        ' InRange from 0 checks both that the heading exists and that it comes before the
        ' principal entry.
        Assert.InRange(principal, 0, browser.Html.IndexOf("<b>? R07.9</b> - Chest pain"))
        Assert.InRange(browser.Html.IndexOf("I10</b> - Hypertension"), browser.Html.IndexOf("Secondary Diagnosis"), Integer.MaxValue)
        Assert.Contains("<td style='text-align: left;'>Normal saline</td>", browser.Html)
        Assert.Contains("<td style='text-align: left;'>Nurse Ann</td><td style='text-align: left;'>Nurse O&#39;Neil</td>", browser.Html)
        Assert.Contains("<td style='text-align: left;'>Aspirin 300Mg Tab</td>", browser.Html)
        Assert.NotNull(browser.Element("TrSummaryOfProcedures"))
        Assert.NotNull(browser.Element("chksignAuth"))
    End Sub

    ''' <summary>
    ''' The test expects the 12:00 assessment to give the mode. With 09:00 as the earlier entry, the
    ''' 08:00 chief complaint is dropped and the 10:00 comorbid kept.
    ''' </summary>
    <Theory>
    <InlineData("S", "1")>
    <InlineData("A", "4")>
    <InlineData("R", "6")>
    Public Sub LatestAssessmentGivesTheModeAndOnlyLaterExamItemsCount(ByVal dischargeTo As String, ByVal mode As String)
        Dim erVisit As New Visit()
        erVisit.Assess(erVisit.At(9), "S")
        erVisit.Assess(erVisit.At(12), dischargeTo)
        erVisit.Exam("CHIEFCOMPLAINTS", "Before the earlier assessment", erVisit.At(8))
        erVisit.Exam("COMORBIDS", "Diabetes", erVisit.At(10))
        browser.OpenSignedIn(erVisit.Page)
        Dim fields As Dictionary(Of String, String) = browser.FormFields()
        Assert.Equal(mode, fields("RadModeOfTrans"))
        Assert.Equal("", fields("txtreason"))
        Assert.Equal("Diabetes", fields("txtCoMorbid"))
    End Sub

    <Fact>
    Public Sub AVisitWithNothingRecordedShowsAnEmptyForm()
        Dim erVisit As New Visit()
        browser.OpenSignedIn(erVisit.Page)
        ' With no assessment, the arrival box starts with the visit's date; its time part is not
        ' checked.
        Assert.StartsWith(erVisit.VisitDate.ToString("dd/MM/yyyy ", CultureInfo.InvariantCulture), browser.FormFields()("txtArrivalTime"))
        Assert.False(browser.FormFields().ContainsKey("RadModeOfTrans"))
        Assert.Contains("<article> No Diagnosis Found </article>", browser.Html)
        Assert.Null(browser.Element("TrSummaryOfProcedures"))
    End Sub

    <Fact>
    Public Sub InfusionsWithoutMedicationsShowOnlyTheInfusionTable()
        Dim erVisit As New Visit()
        Site.Sql("INSERT INTO ER_INFUSION (OPN_KEY, FLUIDNAME) VALUES (@opn, 'Ringer lactate')", "opn", erVisit.OpnKey)
        browser.OpenSignedIn(erVisit.Page)
        ' Exactly one match: the fluid shows in the infusion table and nowhere else, and the
        ' medication div stays empty.
        Assert.Single(Regex.Matches(browser.Html, "Ringer lactate"))
        Assert.Matches("id=""DivMedication""[^>]*>\s*</div>", browser.Html)
    End Sub

    <Fact>
    Public Sub SignatureBoxOnlyForADoctorWhoseSettingAsksForIt()
        ' PlainDoctor's DOCTOR row has the sign setting 'N'.
        browser.OpenSignedIn(New Visit(Visit.PlainDoctor).Page)
        Assert.Null(browser.Element("chksignAuth"))
        Assert.Null(browser.Element("lblSigAuth"))
    End Sub

    ''' <summary>
    ''' A text of Nothing means the time is built from today plus daysFromToday at 10:00. Tomorrow
    ''' is in the future, and three days ago is before the visit, which was two days ago. The second
    ''' row posts a day that does not exist.
    ''' </summary>
    <Theory>
    <InlineData("", 0, "Warning: Please Enter Discharge Date And Time")>
    <InlineData("31/02/2026 10:00", 0, "Warning: Invalid Discharge Datetime")>
    <InlineData(Nothing, 1, "Warning: Future Date is not allowed")>
    <InlineData(Nothing, -3, "Warning: Selected date should be greater than visitdate")>
    Public Sub SaveRefusesAMissingOrWrongDischargeTime(ByVal text As String, ByVal daysFromToday As Integer, ByVal warning As String)
        Dim erVisit As New Visit()
        browser.OpenSignedIn(erVisit.Page)
        ' If keeps "" as given, since only Nothing is replaced.
        browser.PostBack("__EVENTTARGET=btSave", "txtAdmissDischargeTime=" & If(text, DischargeText(Date.Today.AddDays(daysFromToday).AddHours(10))))
        Assert.Equal({warning}, browser.Messages())
        ' No active summary row exists, so Saved returns Nothing.
        Assert.Null(erVisit.Saved("ODC_SLNO"))
    End Sub

    <Fact>
    Public Sub SaveStoresTheSummaryAndLocksTheForm()
        Dim erVisit As New Visit()
        erVisit.Exam("CHIEFCOMPLAINTS", "Chest pain", erVisit.At(10))
        browser.OpenSignedIn(erVisit.Page)
        ' The apostrophe checks that the text reaches the column unchanged.
        browser.PostBack("__EVENTTARGET=btSave", "txtAdmissDischargeTime=" & DischargeText(erVisit.At(20)), "txtreason=patient's own words", "RadFollowUp=Y")
        Assert.Equal({"Info: Data Saved Successfully"}, browser.Messages())
        ' TU1 is the user code SignIn put into the session.
        Assert.Equal("TU1", erVisit.Saved("ODC_ENTBY"))
        Assert.Equal("patient's own words", erVisit.Saved("ODC_ADMISSIONREASON"))
        Assert.Equal(erVisit.At(20), erVisit.Saved("ODC_DISDATE"))

        ' A fresh GET shows the saved row: its values fill the form, Save is disabled and Cancel
        ' is not.
        browser.Open(erVisit.Page)
        Assert.Equal("patient's own words", browser.FormFields()("txtreason"))
        Assert.Equal("Y", browser.FormFields()("RadFollowUp"))
        Assert.True(browser.Element("btSave").ContainsKey("disabled"))
        Assert.False(browser.Element("btCancel").ContainsKey("disabled"))
    End Sub

    <Fact>
    Public Sub CancelFreesTheFormAndSaysWhenThereIsNothingToCancel()
        Dim erVisit As New Visit()
        browser.OpenSignedIn(erVisit.Page)
        browser.PostBack("__EVENTTARGET=btSave", "txtAdmissDischargeTime=" & DischargeText(erVisit.At(20)))
        ' FormFields leaves out submit buttons, so the button's name is added to post a click on
        ' it.
        browser.PostBack("btCancel=Cancel")
        Assert.Equal({"Info: Discharge Entry Cancelled."}, browser.Messages())
        Assert.Null(erVisit.Saved("ODC_SLNO"))
        Assert.False(browser.Element("btSave").ContainsKey("disabled"))

        ' No active row is left, so the update changes 0 rows and CancelERDischargeSummary returns
        ' "Failed", which the page shows as a warning.
        browser.PostBack("btCancel=Cancel")
        Assert.Equal({"Warning: Discharge Entry Not Cancelled."}, browser.Messages())
    End Sub

    <Fact>
    Public Sub OthersModeOfTransportShowsItsRowAndSavesItsText()
        Dim erVisit As New Visit()
        browser.OpenSignedIn(erVisit.Page)
        ' Posts as a click on the radio list's third item (value 6) would. The Others row is
        ' expected for 6 and hidden again for 4.
        browser.PostBack("__EVENTTARGET=RadModeOfTrans$2", "RadModeOfTrans=6")
        Assert.NotNull(browser.Element("TrOthers"))
        browser.PostBack("__EVENTTARGET=RadModeOfTrans$1", "RadModeOfTrans=4")
        Assert.Null(browser.Element("TrOthers"))
        browser.PostBack("__EVENTTARGET=RadModeOfTrans$2", "RadModeOfTrans=6")
        browser.PostBack("__EVENTTARGET=btSave", "txtAdmissDischargeTime=" & DischargeText(erVisit.At(20)), "txtModeOfTrans=Neighbour's car")
        Assert.Equal("6", erVisit.Saved("ODC_TRANSPORTATIONMODE"))
        Assert.Equal("Neighbour's car", erVisit.Saved("ODC_TRANSPORTATIONOTHDESC"))
    End Sub

    <Fact>
    Public Sub SignatureCheckAcceptsOnlyTheDoctorsPasswordAndIsSaved()
        ' The page method answers in JSON with the result as text under "d". The password's
        ' apostrophe must pass through intact.
        Assert.Equal("{""d"":""True""}", ValidateDocSign(Visit.SignDoctor, Visit.Password))
        Assert.Equal("{""d"":""False""}", ValidateDocSign(Visit.SignDoctor, "wrong"))
        Assert.Equal("{""d"":""False""}", ValidateDocSign(Visit.PlainDoctor, Visit.Password))

        ' The last check failed, so a ticked box is saved unsigned.
        Dim unchecked As New Visit()
        browser.OpenSignedIn(unchecked.Page)
        browser.PostBack("__EVENTTARGET=btSave", "txtAdmissDischargeTime=" & DischargeText(unchecked.At(20)), "chksignAuth=on", "hidValidateStatus=Y")
        Assert.Equal("N", unchecked.Saved("ODC_SIGNAUTH"))

        Dim erVisit As New Visit()
        ' Uses Open rather than OpenSignedIn because the session from the earlier sign-in is still
        ' there.
        browser.Open(erVisit.Page)
        ' A passing check in this session, followed by a save, stores Y and shows the box ticked
        ' on reload.
        ValidateDocSign(Visit.SignDoctor, Visit.Password)
        browser.PostBack("__EVENTTARGET=btSave", "txtAdmissDischargeTime=" & DischargeText(erVisit.At(20)), "chksignAuth=on", "hidValidateStatus=Y")
        Assert.Equal("Y", erVisit.Saved("ODC_SIGNAUTH"))
        browser.Open(erVisit.Page)
        Assert.True(browser.Element("chksignAuth").ContainsKey("checked"))
    End Sub

    Private Function ValidateDocSign(ByVal doCode As String, ByVal password As String) As String
        ' Double quotes in the password are backslash-escaped so the JSON stays valid, while
        ' doCode goes in as it is.
        Dim body As String = "{""paramData"":{""docode"":""" & doCode & """,""password"":""" & password.Replace("""", "\""") & """}}"
        Return browser.CallPageMethod("/EMR/ERDischargeSummary.aspx/ValidateUpdateDocSign", body)
    End Function
End Class
