Imports System.Web
Imports System.Web.UI
Imports System.Web.Services
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain

Public Class EMR_ERDischargeSummary
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents txtPassword As Global.System.Web.UI.HtmlControls.HtmlInputPassword
    Protected WithEvents updateProgress1 As Global.System.Web.UI.UpdateProgress
    ''' <summary>
    ''' Holds "Y" or "N" for the doctor's signature state. LoadSavedData sets it from ODC_SIGNAUTH,
    ''' clearData resets it to "N", and btSave_Click copies it into SignAuth before checking it
    ''' against the session.
    ''' </summary>
    Protected WithEvents hidValidateStatus As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtArrivalTime As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAdmissDischargeTime As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtreason As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents txtCoMorbid As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents DivDiagnosis As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtSignificantFindings As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents DivInfusion As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivMedication As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents TrSummaryOfProcedures As Global.System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents txtConditionOnDischarge As Global.System.Web.UI.HtmlControls.HtmlTextArea
    ''' <summary>
    ''' The four instruction lists use the item value "NA" for no answer. LoadSavedData falls back
    ''' to "NA" when the column is null, and btSave_Click leaves the matching summary field unset
    ''' when "NA" is selected.
    ''' </summary>
    Protected WithEvents RadFollowUp As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents RadInsOnMedications As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents RadInsOnDiet As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents RadHomeCareIns As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents RadModeOfTrans As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents txtModeOfTrans As Global.System.Web.UI.HtmlControls.HtmlInputText
    ''' <summary>
    ''' The free-text transport row is visible only while RadModeOfTrans holds "6". LoadSavedData
    ''' and RadModeOfTrans_SelectedIndexChanged apply the same test, and clearData hides the row.
    ''' </summary>
    Protected WithEvents TrOthers As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents txtotherinst As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents chksignAuth As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents lblSigAuth As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divconfirmation As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hidSaveflag As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidOPNKey As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidStartOpnKey As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Carries NA_SLNO of the assessment row loaded in LoadSavedData across postbacks. btSave_Click
    ''' reads it with Val, so an empty value becomes 0.
    ''' </summary>
    Protected WithEvents HidNASLNO As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents btSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btCancel As Global.System.Web.UI.WebControls.Button
    Protected WithEvents updButtons As Global.System.Web.UI.UpdatePanel
    Protected WithEvents PrevPregnancies As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Session checks, default values and data loading run only on the first request. Later
    ''' postbacks keep the control values from view state, while the height script below is
    ''' registered on every request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim GenFunc As New GenFunction()
        Dim doctorSettingDetails As New DoctorSettingsDto()
        Dim settingBll As New SettingsBLL()
        If Not Page.IsPostBack Then
            GenFunc.CheckSession()

            ' Builds the default arrival time from the VisitDate query value plus the current time
            ' of day. For a dd/MM/yyyy visit date this matches the dd/MM/yyyy HH:mm:ss form parsed
            ' in btSave_Click. LoadSavedData replaces or blanks this value when an assessment row
            ' exists.
            txtArrivalTime.Value = Request("VisitDate") & " " & DateTime.Now.ToString("HH:mm:ss")
            LoadSavedData()
            doctorSettingDetails = settingBll.GetDoctorSettings(Request("DoCode"))
            ' Only a true DigitalSignNeeded shows the signature checkbox and its label together;
            ' any other value hides both.
            If (doctorSettingDetails.DigitalSignNeeded = True) Then
                chksignAuth.Visible = True
                lblSigAuth.Visible = True
            Else
                chksignAuth.Visible = False
                lblSigAuth.Visible = False
            End If
        End If

        GenFunc.RunScript(Me, "$('#SummaryDiv').css('height', $(window).height() - 25 - ($('#divPantientInfoTop').height() + $('#divFooterTools').height()));", True)

    End Sub
    ''' <summary>
    ''' Fills the form from several sources in a fixed order, so later sources overwrite earlier
    ''' ones. The ER assessment gives arrival time, discharge time and transport mode. Examination
    ''' remarks give the text fields. A saved discharge summary overrides both and locks the form.
    ''' Diagnosis, infusion and medication HTML is built last. An exception skips every remaining
    ''' step and is only logged.
    ''' </summary>
    Sub LoadSavedData()
        Dim oDuserTrackingBll As New CareDeskBLL()
        Dim docBll As New DoctorBLL()
        Dim GenFun As New GenFunction

        Dim dtTemp As New DataTable
        Dim dtopnKey As New DataTable
        ' With no nurse note these defaults stay in place: NA_SLNO 0, and the current moment as
        ' the event date for the assessment lookup.
        Dim naslno As Integer = 0
        Dim eventDate As Date = DateTime.Now
        Dim strStartDate As String
        Try

            dtTemp = oDuserTrackingBll.GetNurseNotes(Request("Pt_No"), Request("VisitNo"), "ERASSESSMENT")
            If dtTemp.Rows.Count > 0 Then
                If Not IsDBNull(dtTemp.Rows(0)("NA_SLNO")) Then
                    naslno = dtTemp.Rows(0)("NA_SLNO")
                End If

                If Not IsDBNull(dtTemp.Rows(0)("ENT_DATE")) Then
                    ' Passes the note's entry date through its dd/MM/yyyy HH:mm:ss text form into
                    ' eventDate, which then drives LoadPrevNextAssessments.
                    strStartDate = GenFun.GetDateString(dtTemp.Rows(0)("ENT_DATE"), "dd/MM/yyyy HH:mm:ss")
                    GenFun.ConvertToDate(strStartDate, eventDate, "dd/MM/yyyy HH:mm:ss")
                End If
            End If
            ' PreviousDate starts empty and goes to LoadPrevNextAssessments here and to
            ' LoadCompExam later, so both lookups get the same value.
            Dim PreviousDate As String = ""
            Dim dtAssessment As DataTable
            dtAssessment = oDuserTrackingBll.LoadPrevNextAssessments(eventDate, naslno, PreviousDate, Request("pt_no"), Request("DoCode"), "ERASSESSMENT")

            If (dtAssessment IsNot Nothing) Then
                If dtAssessment.Rows.Count > 0 Then
                    Dim row As DataRow = dtAssessment.Rows(0)

                    ' Kept for btSave_Click, which sends it back as NASlno.
                    HidNASLNO.Value = row("NA_SLNO")

                    If Not IsDBNull(row("NAD_ARRIVALTIME")) Then
                        txtArrivalTime.Value = GenFun.GetDateString(row("NAD_ARRIVALTIME"), "dd/MM/yyyy HH:mm:ss")
                    Else
                        txtArrivalTime.Value = ""
                    End If
                    ' The discharge-to code picks the transport item: "S" gives "1", "A" gives
                    ' "4", and any other non-empty code gives "6". The discharge time is read from
                    ' the assessment only when this code is present.
                    If Not IsDBNull(row("NAC_DISCHARGETO")) AndAlso row("NAC_DISCHARGETO") <> "" Then
                        If row("NAC_DISCHARGETO") = "S" Then
                            RadModeOfTrans.SelectedValue = "1"


                        ElseIf row("NAC_DISCHARGETO") = "A" Then
                            RadModeOfTrans.SelectedValue = "4"
                        Else
                            RadModeOfTrans.SelectedValue = "6"

                        End If
                        If Not IsDBNull(row("NAD_ADMDISTIME")) Then
                            ' Uses minute precision, the same dd/MM/yyyy HH:mm form that
                            ' btSave_Click parses for the discharge time.
                            txtAdmissDischargeTime.Value = GenFun.GetDateString(row("NAD_ADMDISTIME"), "dd/MM/yyyy HH:mm")

                        Else
                            txtAdmissDischargeTime.Value = ""
                        End If

                    End If
                End If

            End If


            ' opnKey stays 0 when no OPN_KEY is found. Zero skips the examination remarks,
            ' infusions and medications, but the diagnosis lookup below is still called with it.
            Dim opnKey As Integer = 0
            dtopnKey = docBll.GetOpnKey(Request("DoCode"), Request("Pt_No"), Request("VisitNo"), Session("HoCode"))
            If dtopnKey.Rows.Count > 0 Then
                If Not IsDBNull(dtopnKey.Rows(0)("OPN_KEY")) Then
                    opnKey = dtopnKey.Rows(0)("OPN_KEY")
                End If
            End If
            Dim emrItemBll As New EMRItemBLL()
            Dim dtCompExam As New DataTable()

            If (opnKey > 0) Then
                dtCompExam = emrItemBll.LoadCompExam(opnKey, 10, Request("pt_no"), Request("DoCode"), PreviousDate, "", 0)
                If dtCompExam.Rows.Count > 0 Then
                    ' Each report key is filtered separately. The single-value fields take REMARKS
                    ' from the first matching row only, while SIGNIFICANT joins every matching
                    ' row.
                    If (dtCompExam.Select("EDC_REPKEY='CHIEFCOMPLAINTS'").Count > 0) Then
                        Dim dtChiefComplaints As DataTable = dtCompExam.Select("EDC_REPKEY='CHIEFCOMPLAINTS'").CopyToDataTable()
                        If dtChiefComplaints.Rows.Count > 0 Then
                            txtreason.Value = dtChiefComplaints.Rows(0)("REMARKS")

                        End If
                    End If
                    If (dtCompExam.Select("EDC_REPKEY='COMORBIDS'").Count > 0) Then
                        Dim dtcomorbids As DataTable = dtCompExam.Select("EDC_REPKEY='COMORBIDS'").CopyToDataTable()
                        If dtcomorbids.Rows.Count > 0 Then
                            txtCoMorbid.Value = dtcomorbids.Rows(0)("REMARKS")

                        End If
                    End If
                    If (dtCompExam.Select("EDC_REPKEY='SIGNIFICANT'").Count > 0) Then
                        Dim retval As String = ""
                        Dim dtSignificant As DataTable = dtCompExam.Select("EDC_REPKEY='SIGNIFICANT'").CopyToDataTable()
                        If dtSignificant.Rows.Count > 0 Then
                            For Each row As DataRow In dtSignificant.Rows
                                ' Joins the remarks with ", " and puts no separator before the
                                ' first one. For example, remarks "Fever" then "Cough" give
                                ' "Fever, Cough".
                                retval = String.Concat(IIf(retval <> "", retval + ", ", ""), row.Item("REMARKS"))
                            Next
                            txtSignificantFindings.Value = retval

                        End If
                    End If

                    If (dtCompExam.Select("EDC_REPKEY='DISCHARGECONDITION'").Count > 0) Then
                        Dim dtdischargecondition As DataTable = dtCompExam.Select("EDC_REPKEY='DISCHARGECONDITION'").CopyToDataTable()
                        If dtdischargecondition.Rows.Count > 0 Then
                            txtConditionOnDischarge.Value = dtdischargecondition.Rows(0)("REMARKS")

                        End If
                    End If

                    If (dtCompExam.Select("EDC_REPKEY='SPECIALCOMMENTS'").Count > 0) Then
                        Dim dtSpecialcomments As DataTable = dtCompExam.Select("EDC_REPKEY='SPECIALCOMMENTS'").CopyToDataTable()
                        If dtSpecialcomments.Rows.Count > 0 Then
                            txtotherinst.Value = dtSpecialcomments.Rows(0)("REMARKS")

                        End If
                    End If



                End If


            End If
            Dim dtCompletionData As DataTable

            ' A row here means a discharge summary is already saved. Its values override those
            ' loaded above, and it switches the form to read-only further down.
            dtCompletionData = oDuserTrackingBll.loadERDischargeSummary(Request("DoCode"), Request("Pt_No"), Request("VisitNo"), Session("HoCode"))
            If dtCompletionData.Rows.Count > 0 Then
                Dim row As DataRow = dtCompletionData.Rows(0)
                ' Without a stored discharge date, the time taken from the assessment stays in
                ' place. The same holds for the admission reason below, which has no Else branch.
                ' The other text fields are blanked when null.
                If Not IsDBNull(row("ODC_DISDATE")) Then
                    txtAdmissDischargeTime.Value = GenFun.GetDateString(row("ODC_DISDATE"), "dd/MM/yyyy HH:mm")
                End If
                If Not IsDBNull(row("ODC_ADMISSIONREASON")) Then
                    txtreason.Value = row("ODC_ADMISSIONREASON")
                End If

                If Not IsDBNull(row("ODC_COMORBID")) Then
                    txtCoMorbid.Value = row("ODC_COMORBID")
                Else
                    txtCoMorbid.Value = ""
                End If

                If Not IsDBNull(row("ODC_FINDINGS")) Then
                    txtSignificantFindings.Value = row("ODC_FINDINGS")
                Else
                    txtSignificantFindings.Value = ""
                End If

                If Not IsDBNull(row("ODC_DISCHARGECONDITION")) Then
                    txtConditionOnDischarge.Value = row("ODC_DISCHARGECONDITION")
                Else
                    txtConditionOnDischarge.Value = ""
                End If

                If Not IsDBNull(row("ODC_OTHERINSTRUCTION")) Then
                    txtotherinst.Value = row("ODC_OTHERINSTRUCTION")
                Else
                    txtotherinst.Value = ""
                End If

                ' Only a stored "Y" counts as signed. It checks the box and sets hidValidateStatus
                ' so that a later save carries "Y" forward.
                If Not IsDBNull(row("ODC_SIGNAUTH")) AndAlso row("ODC_SIGNAUTH") = "Y" Then
                    chksignAuth.Checked = True
                    hidValidateStatus.Value = "Y"
                Else
                    chksignAuth.Checked = False
                    hidValidateStatus.Value = "N"
                End If

                If Not IsDBNull(row("ODC_FOLLOWUPAPPREQ")) Then
                    ' The stored value must match one of the list's item values. Setting
                    ' SelectedValue to a value the list lacks throws, which would stop the rest of
                    ' this method and land in the Catch.
                    RadFollowUp.SelectedValue = row("ODC_FOLLOWUPAPPREQ")
                Else
                    RadFollowUp.SelectedValue = "NA"
                End If

                If Not IsDBNull(row("ODC_MEDICATIONINSTRUCTION")) Then
                    RadInsOnMedications.SelectedValue = row("ODC_MEDICATIONINSTRUCTION")
                Else
                    RadInsOnMedications.SelectedValue = "NA"
                End If

                If Not IsDBNull(row("ODC_DIETINSTRUCTION")) Then
                    RadInsOnDiet.SelectedValue = row("ODC_DIETINSTRUCTION")
                Else
                    RadInsOnDiet.SelectedValue = "NA"
                End If

                If Not IsDBNull(row("ODC_HOMECAREINSTRUCTION")) Then
                    RadHomeCareIns.SelectedValue = row("ODC_HOMECAREINSTRUCTION")
                Else
                    RadHomeCareIns.SelectedValue = "NA"
                End If

                ' A null stored mode keeps whatever value the assessment mapping above selected.
                If Not IsDBNull(row("ODC_TRANSPORTATIONMODE")) Then
                    RadModeOfTrans.SelectedValue = row("ODC_TRANSPORTATIONMODE")
                End If
                ' Repeats the rule from RadModeOfTrans_SelectedIndexChanged so the Others row
                ' matches the loaded mode. Focus goes to the field that follows.
                If RadModeOfTrans.SelectedValue = "6" Then
                    TrOthers.Visible = True
                    If Not IsDBNull(row("ODC_Transportationothdesc")) Then
                        txtModeOfTrans.Value = row("ODC_Transportationothdesc")

                    Else
                        txtModeOfTrans.Value = ""

                    End If
                    txtModeOfTrans.Focus()
                Else
                    TrOthers.Visible = False
                    txtotherinst.Focus()
                End If
                ' Saved state: Save is off and Cancel is on, both on the server and in the
                ' browser. The first script disables every input, select and textarea, and the
                ' second re-enables btCancel. The order matters because the first selector also
                ' catches btCancel. Both scripts wait for document ready through RunScript.
                btSave.Enabled = False
                btCancel.Enabled = True
                RunScript("$('input, select,  textarea, #btnPrint, #btnSave').attr('disabled','disabled');", True)
                RunScript("$('#btCancel').removeAttr('disabled','disabled');", True)

            Else
                ' Unsaved state: the reverse of the branch above, with everything editable and
                ' Cancel disabled.
                btSave.Enabled = True
                btCancel.Enabled = False
                RunScript("$('input, select,  textarea, #btnPrint, #btnSave').removeAttr('disabled','disabled');", True)
                RunScript("$('#btCancel').attr('disabled','disabled');", True)
            End If
            Dim sb As New Text.StringBuilder
            Dim diagBll As New DiagnosisBLL
            Dim strDiagnosis As String = String.Empty

            Dim dtDiagnosis As New DataTable
            Dim isSecondaryHeaderAdded As Boolean = False
            dtDiagnosis = diagBll.LoadDiagnosis(Request("pt_no"), opnKey, "", "")
            If dtDiagnosis.Rows.Count > 0 Then
                ' Rows are sorted by ICD_LEVEL, so level 1 comes before level 2. Each level-1 row
                ' gets its own "Principal Diagnosis" header, but the secondary header is added
                ' only once. For example, levels 1, 1, 2, 2 give two principal headers and one
                ' secondary header.
                For Each dr As DataRow In dtDiagnosis.Select("", "ICD_LEVEL")
                    If dr("ICD_LEVEL") = 2 And Not isSecondaryHeaderAdded Then
                        isSecondaryHeaderAdded = True
                        strDiagnosis &= "<div class='SubText' style='    background-color: #9E9E9E !important'> Secondary Diagnosis </div><br />"
                    ElseIf dr("ICD_LEVEL") = 1 Then
                        strDiagnosis &= "<div class='SubText' style='    background-color: #9E9E9E !important'> Principal Diagnosis </div><br />"
                    End If
                    strDiagnosis &= "<article>"
                    ' Rows whose ICD_TYPE is 1 get a bold "? " marker ahead of the code.
                    If dr("ICD_TYPE") = 1 Then
                        strDiagnosis &= "<b>? "
                    End If
                    ' The code and description are HTML-encoded before being placed into the
                    ' markup that goes into InnerHtml.
                    strDiagnosis = strDiagnosis & HttpUtility.HtmlEncode(dr("ICD_CODE").ToString()) & "</b> - " & HttpUtility.HtmlEncode(dr("ICD_DESC").ToString()) & " </article>"
                Next
                sb.AppendLine("<tr><td>")
                sb.AppendLine(strDiagnosis)
                sb.AppendLine("</td></tr>")
            Else
                sb.AppendLine("<tr><td>")
                sb.AppendLine("<article> No Diagnosis Found </article>")
                sb.AppendLine("</td></tr>")
            End If
            DivDiagnosis.InnerHtml = sb.ToString
            ' The builder is reused for the infusion section, so the diagnosis markup must be
            ' cleared first.
            sb.Clear()
            Dim prescBll As New PrescriptionBLL()
            Dim html As String = ""
            If opnKey > 0 Then
                Dim dtInfusion As New DataTable()
                dtInfusion = prescBll.LoadERInfusions(opnKey)
                If (dtInfusion.Rows.Count > 0) Then
                    ' The dashboard heading and wrapper are written only when at least one
                    ' infusion row exists. With none, DivInfusion ends up with no table.
                    sb.AppendLine("<div class='TSDashBoard ThirtyPerW LGBorder LGShadow ' style='width:99%;'>")
                    sb.AppendLine("<h4>Infusion Details</h4>")
                    sb.AppendLine("<div class='DashContent' style='margin-bottom: 0px;'>")

                End If
                If (dtInfusion.Rows.Count > 0) Then
                    ' This method only ever makes the procedures block visible, when infusion or
                    ' medication rows exist; it never hides it here.
                    TrSummaryOfProcedures.Visible = True
                    html = "<table width='100%' class='TableData FS11 TableDataHover' align='center' cellpadding='0' cellspacing='1'>"

                    html = html & " <tr>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Date</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Time</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Fluid Type</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>INF. Time</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Additives</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Doctor</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Start Time</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>End Time</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Given by</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Reviewed By</th>"
                    html = html & "</tr>"


                    ' Each column writes its encoded value or a non-breaking space for null, so
                    ' every row keeps ten cells in line with the header.
                    For Each row As DataRow In dtInfusion.Rows


                        html = html & "<tr>"

                        If Not IsDBNull(row("OrderDate")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(row("OrderDate").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If

                        If Not IsDBNull(row("OrderTime")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(row("OrderTime").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If

                        If Not IsDBNull(row("FluidName")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(row("FluidName").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If

                        If Not IsDBNull(row("InfTime")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(row("InfTime").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If

                        If Not IsDBNull(row("Additives")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(row("Additives").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If


                        If Not IsDBNull(row("OrderedDRName")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(row("OrderedDRName").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If

                        If Not IsDBNull(row("StartTime")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(row("StartTime").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If
                        If Not IsDBNull(row("EndTime")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(row("EndTime").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If
                        ' The GivenBy and CheckedBy user codes are trimmed and placed in a quoted
                        ' filter, with each single quote doubled so that a code like O'N stays
                        ' inside the literal as O''N. A code that matches no user leaves an empty
                        ' cell instead of the short name.
                        Dim profileBll As New UserProfileBLL()
                        Dim dtnameUserTime As New DataTable()
                        If Not IsDBNull(row("GivenBy")) Then
                            dtnameUserTime = profileBll.GetDatatable("A.US_CODE = '" & row("GivenBy").Trim.Replace("'", "''") & "'")
                            If dtnameUserTime.Rows.Count > 0 Then
                                html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(dtnameUserTime.Rows(0)("UserShortName").ToString()) & "</td>"
                            Else
                                html = html & "<td>&nbsp;</td>"
                            End If
                        Else

                            html = html & "<td>&nbsp;</td>"
                        End If

                        If Not IsDBNull(row("CheckedBy")) Then

                            dtnameUserTime = profileBll.GetDatatable("A.US_CODE = '" & row("CheckedBy").Trim.Replace("'", "''") & "'")
                            If dtnameUserTime.Rows.Count > 0 Then

                                html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(dtnameUserTime.Rows(0)("UserShortName").ToString()) & "</td>"
                            Else

                                html = html & "<td>&nbsp;</td>"
                            End If
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If


                        html = html & "</tr>"
                    Next
                    html = html & "</table>"

                End If
            End If

            ' When opnKey is 0, html is still empty here, so DivInfusion receives only the
            ' builder's line break.
            sb.AppendLine(html)
            DivInfusion.InnerHtml = sb.ToString
            ' html is reset so that, when the medication section is skipped, the infusion table is
            ' not written into DivMedication.
            html = ""

            If opnKey > 0 Then
                sb.Clear()
                Dim dtMedication As New DataTable()
                dtMedication = prescBll.LoadERMedications(opnKey)

                If dtMedication.Rows.Count > 0 Then
                    TrSummaryOfProcedures.Visible = True

                    sb.AppendLine("<div class='TSDashBoard ThirtyPerW LGBorder LGShadow ' style='width:100%;'>")
                    sb.AppendLine("<h4>Medication Details</h4>")
                    sb.AppendLine("<div class='DashContent' style='margin-bottom: 0px;'>")

                    html = "<table width='100%' class='TableData FS11 TableDataHover' align='center' cellpadding='0' cellspacing='1'>"

                    html = html & " <tr>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Time ordered</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Medication</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Dose</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Unit</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Route</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Ordered by</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Checked by/ ID #</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Given by RN/ ID#</th>"
                    html = html & "<th style='text-align: left;' class='TableHead'>Time given</th>"
                    html = html & "</tr>"


                    For Each medRow As DataRow In dtMedication.Rows


                        html = html & "<tr>"

                        If Not IsDBNull(medRow("EditTime")) Then
                            ' Formats EditTime with the invariant culture so the dd/MM/yyyy layout
                            ' does not depend on the server culture. The result is a formatted
                            ' date, so it is not encoded.
                            html = html & "<td style='text-align: left;'>" & CDate(medRow("EditTime")).ToString("dd/MM/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If
                        If Not IsDBNull(medRow("FullMedicineName")) Then
                            ' ProperCase capitalises each word and lowercases the rest. For
                            ' example, "PARACETAMOL 500MG" becomes "Paracetamol 500mg".
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(StrConv(medRow("FullMedicineName").ToString(), VbStrConv.ProperCase)) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If
                        If Not IsDBNull(medRow("Dosage")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(medRow("Dosage").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If
                        If Not IsDBNull(medRow("UOM")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(medRow("UOM").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If
                        If Not IsDBNull(medRow("Route")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(medRow("Route").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If
                        If Not IsDBNull(medRow("OrderedDoc")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(StrConv(medRow("OrderedDoc").ToString(), VbStrConv.ProperCase)) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If
                        ' Same user-code lookup as in the infusion table, resolving CheckedBy and
                        ' GivenBy to UserShortName.
                        Dim profileBll As New UserProfileBLL()
                        Dim dtnameuser As New DataTable()
                        If Not IsDBNull(medRow("CheckedBy")) Then

                            dtnameuser = profileBll.GetDatatable("A.US_CODE = '" & medRow("CheckedBy").Trim.Replace("'", "''") & "'")
                            If dtnameuser.Rows.Count > 0 Then

                                html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(dtnameuser.Rows(0)("UserShortName").ToString()) & "</td>"
                            Else

                                html = html & "<td>&nbsp;</td>"
                            End If
                        Else

                            html = html & "<td>&nbsp;</td>"
                        End If

                        If Not IsDBNull(medRow("GivenBy")) Then

                            dtnameuser = profileBll.GetDatatable("A.US_CODE = '" & medRow("GivenBy").Trim.Replace("'", "''") & "'")
                            If dtnameuser.Rows.Count > 0 Then

                                html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(dtnameuser.Rows(0)("UserShortName").ToString()) & "</td>"
                            Else

                                html = html & "<td>&nbsp;</td>"
                            End If
                        Else

                            html = html & "<td>&nbsp;</td>"
                        End If

                        If Not IsDBNull(medRow("GivenTime")) Then
                            html = html & "<td style='text-align: left;'>" & HttpUtility.HtmlEncode(medRow("GivenTime").ToString()) & "</td>"
                        Else
                            html = html & "<td>&nbsp;</td>"
                        End If

                        html = html & "</tr>"
                    Next
                    html = html & "</table>"

                End If

            End If

            ' When opnKey is 0, the builder was not cleared, but it holds only the empty infusion
            ' output, so DivMedication gets no table.
            sb.AppendLine(html)
            DivMedication.InnerHtml = sb.ToString

        Catch ex As Exception

            ' Errors are only written to the log with the method name and request URL. The page
            ' shows no message, and the sections not yet built stay as they were.
            GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' With addScriptTag true, the script is wrapped in a jQuery document-ready handler; script
    ''' tags are added by the final True in either case. The key joins the current second with a Rnd
    ''' value so that several blocks registered in one request are not dropped as duplicates of the
    ''' same type and key.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)

        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If

        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)


    End Sub

    ''' <summary>
    ''' Shows the Others row and focuses its text box for mode "6"; any other mode hides the row and
    ''' moves focus to the other-instructions box.
    ''' </summary>
    Private Sub RadModeOfTrans_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadModeOfTrans.SelectedIndexChanged
        If RadModeOfTrans.SelectedValue = "6" Then
            TrOthers.Visible = True
            txtModeOfTrans.Focus()
        Else
            TrOthers.Visible = False
            txtotherinst.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Checks the discharge time, fills an ERDischargeSummary from the form and the query string,
    ''' and updates the fetched consultation record. It then saves both through
    ''' SaveERDischargeSummary. On success it reloads and locks the form; on failure it leaves the
    ''' form editable.
    ''' </summary>
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Dim er As New ERDischargeSummary()
        Dim cDesk As New CareDeskBLL()

        Dim opd As New OpConsultDto()
        Dim gLbl As New GenFunction

        Dim opdbll As New OpConsultBLL()
        Try


            ' VisitDate must be parsed before the checks below, which compare the discharge day
            ' with it.
            gLbl.ConvertToDate(Request("VisitDate"), er.VisitDate, "dd/MM/yyyy")


            If txtAdmissDischargeTime.Value = "" Then

                ' Each failed check shows a warning, focuses the field, registers DrawDatePicker
                ' again and exits without saving.
                gLbl.RunScript(Me, "ShowError('Warning','Please Enter Discharge Date And Time'); $('#txtAdmissDischargeTime').focus(); ", False)
                gLbl.RunScript(Me, "DrawDatePicker();", False)
                Exit Sub
            ElseIf txtAdmissDischargeTime.Value <> "" Then
                Dim dtmTime As New Date()
                ' Only a valid dd/MM/yyyy HH:mm value passes. Its date part is then turned back
                ' into a midnight date so the checks compare days, not times. For example, a
                ' discharge at 23:30 today gives today's midnight, which is not after Date.Today,
                ' so it passes. A discharge on the same day as the visit also passes, because only
                ' an earlier day is rejected.
                If gLbl.ConvertToDate(txtAdmissDischargeTime.Value, er.DischargeTime, "dd/MM/yyyy HH:mm") Then
                    gLbl.ConvertToDate(gLbl.GetDateString(er.DischargeTime, "dd/MM/yyyy"), dtmTime, "dd/MM/yyyy")

                    If (dtmTime > Date.Today) Then
                        gLbl.RunScript(Me, "ShowError('Warning','Future Date is not allowed'); $('#txtAdmissDischargeTime').focus(); ", False)
                        gLbl.RunScript(Me, "DrawDatePicker();", False)
                        Exit Sub
                    ElseIf (dtmTime < er.VisitDate) Then
                        gLbl.RunScript(Me, "ShowError('Warning','Selected date should be greater than visitdate'); $('#txtAdmissDischargeTime').focus(); ", False)
                        gLbl.RunScript(Me, "DrawDatePicker();", False)
                        Exit Sub
                    End If
                Else
                    gLbl.RunScript(Me, "ShowError('Warning','Invalid Discharge Datetime'); $('#txtAdmissDischargeTime').focus(); ", False)
                    gLbl.RunScript(Me, "DrawDatePicker();", False)
                    Exit Sub

                End If
            Else
                er.DischargeTime = DateTime.MinValue
            End If
            ' An empty or non-numeric hidden value becomes 0.
            er.NASlno = Val(HidNASLNO.Value)
            If txtArrivalTime.Value <> "" Then
                ' The arrival time goes through the same dd/MM/yyyy HH:mm:ss form as the Page_Load
                ' default.
                gLbl.ConvertToDate(txtArrivalTime.Value, er.ARRIVALTIME, "dd/MM/yyyy HH:mm:ss")
            Else
                er.ARRIVALTIME = DateTime.MinValue
            End If

            er.mhcode = CStr(Session("HoCode"))
            gLbl.ConvertToDate(Request("VisitDate"), er.VisitDate, "dd/MM/yyyy")
            er.Ptno = Request("Pt_No")
            er.Docode = Request("DoCode")
            er.Vistno = Request("VisitNo")

            ' Free text is read through InnerText from the text areas, while the transport
            ' description is read through Value from the input box.
            er.ReasonOfAdmission = txtreason.InnerText
            er.CoMorbid = txtCoMorbid.InnerText
            er.SignificantFindings = txtSignificantFindings.InnerText
            er.ConditionOndischarge = txtConditionOnDischarge.InnerText
            er.OtherInstructions = txtotherinst.InnerText
            er.ModeOfTransreason = txtModeOfTrans.Value
            ' A list left on "NA" leaves the matching summary field at whatever the
            ' ERDischargeSummary object holds by default.
            If RadFollowUp.SelectedValue() <> "NA" Then
                er.FollowUp = RadFollowUp.SelectedValue
            End If
            If RadInsOnMedications.SelectedValue() <> "NA" Then
                er.InstOnmedication = RadInsOnMedications.SelectedValue
            End If
            If RadInsOnDiet.SelectedValue() <> "NA" Then
                er.InstOnDiet = RadInsOnDiet.SelectedValue
            End If
            If RadHomeCareIns.SelectedValue() <> "NA" Then
                er.HomeCareInst = RadHomeCareIns.SelectedValue
            End If
            er.ModeOfTrans = RadModeOfTrans.SelectedValue
            er.SignAuth = hidValidateStatus.Value
            ' A "Y" signature is kept only when the session's validated doctor code equals the
            ' page's DoCode; otherwise it becomes "N". For example, validation as doctor D1 while
            ' the page shows D2 saves "N". A missing session value also compares unequal to any
            ' non-empty DoCode.
            If er.SignAuth = "Y" AndAlso Session("SignAuthDoCode") <> Request("DoCode") Then er.SignAuth = "N"
            ' The existing consultation record is fetched and then stamped with this visit's
            ' doctor, visit number, patient, visit date and the session user before being saved
            ' with the summary.
            opd = opdbll.GetOpConsultation(Request("VisitNo"), Request("pt_no"), Request("DoCode"), "N")
            opd.DoctorCode = Request("DoCode")
            opd.VisitSlNo = Request("VisitNo")
            opd.PatientNo = Request("Pt_No")
            opd.VisitDate = er.VisitDate
            opd.UserCode = Session("UserCode")
            If (cDesk.SaveERDischargeSummary(er, opd)) Then
                RunScript("ShowError('Info','Data Saved Successfully');")
                ' The validated doctor code is removed after a successful save, so any later
                ' signed save needs a new ValidateUpdateDocSign call.
                Session.Remove("SignAuthDoCode")
                ' LoadSavedData already applies the locked state when the saved row is found. The
                ' lines after it set that state again whatever the reload found.
                LoadSavedData()

                btCancel.Enabled = True
                btSave.Enabled = False
                RunScript("$('input, select,  textarea, #btnPrint, #btnSave').attr('disabled','disabled');", True)
                RunScript("$('#btCancel').removeAttr('disabled','disabled');", True)
            Else
                btCancel.Enabled = False
                btSave.Enabled = True
                RunScript("ShowError('Error','Failed to save!.');")
                RunScript("$('input, select,  textarea, #btnPrint, #btnSave').removeAttr('disabled','disabled');", True)
                RunScript("$('#btCancel').attr('disabled','disabled');", True)
            End If
        Catch ex As Exception
            ' Any exception gives the generic failure message and a log entry, and leaves the
            ' button state as it was.
            RunScript("ShowError('Error','Failed to save!.');")
            gLbl.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
    ''' <summary>
    ''' A page method called from the browser with session access. It expects the keys "docode" and
    ''' "password"; a missing key makes the Dictionary lookup throw. The Boolean results become the
    ''' strings "True" or "False". A successful check stores the doctor code in the session for
    ''' btSave_Click, and a failed one removes any earlier validation.
    ''' </summary>
    <WebMethod(EnableSession:=True)> _
    Public Shared Function ValidateUpdateDocSign(paramData As Dictionary(Of String, String)) As String

        Dim deskBll As New CareDeskBLL()
        Dim docode As String = paramData("docode").ToString
        Dim dopassword As String = paramData("password").ToString

        Dim retStr As String
        If deskBll.ValidateUpdateDocPassword(docode, dopassword) Then
            retStr = True
            HttpContext.Current.Session("SignAuthDoCode") = docode
        Else
            retStr = False
            HttpContext.Current.Session.Remove("SignAuthDoCode")
        End If


        Return retStr
    End Function

    ''' <summary>
    ''' Reads the stored summary again to get its patient, visit, doctor and hospital keys, then
    ''' asks CancelERDischargeSummary to remove the entry. Only "Success" unlocks the form. Any
    ''' status other than "Success" or "Failed" leaves the buttons untouched.
    ''' </summary>
    Protected Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Dim ER As New ERDischargeSummary
        Dim deskBll As New CareDeskBLL()
        Dim dtDischargeEntry = deskBll.loadERDischargeSummary(Request("DoCode"), Request("Pt_No"), Request("VisitNo"), Session("HoCode"))
        If dtDischargeEntry.Rows.Count > 0 Then
            Dim row As DataRow = dtDischargeEntry.Rows(0)

            If Not IsDBNull(row("PT_NO")) Then
                ER.Ptno = row("PT_NO")
            End If
            If Not IsDBNull(row("VSC_SLNO")) Then
                ER.Vistno = row("VSC_SLNO")
            End If
            If Not IsDBNull(row("DO_CODE")) Then
                ER.Docode = row("DO_CODE")
            End If
            If Not IsDBNull(row("ODC_MHCODE")) Then
                ER.mhcode = row("ODC_MHCODE")
            End If

            Dim status As String = ""
            status = deskBll.CancelERDischargeSummary(ER)

            If status = "Success" Then
                btSave.Enabled = True
                btCancel.Enabled = False
                RunScript("ShowError('Info','Discharge Entry Cancelled.');")
                RunScript("$('input, select,  textarea, #btnPrint, #btnSave').removeAttr('disabled','disabled');", True)
                RunScript("$('#btCancel').attr('disabled','disabled');", True)

            ElseIf status = "Failed" Then
                btSave.Enabled = False
                btCancel.Enabled = True
                RunScript("ShowError('Warning','Discharge Entry Not Cancelled.');")
                RunScript("$('input, select,  textarea, #btnPrint, #btnSave').attr('disabled','disabled');", True)
                RunScript("$('#btCancel').removeAttr('disabled','disabled');", True)


            End If

        Else
            RunScript("ShowError('Warning','Discharge Entry Not Cancelled.');")
            btSave.Enabled = False
            btCancel.Enabled = True
            RunScript("$('input, select,  textarea, #btnPrint, #btnSave').attr('disabled','disabled');", True)
            RunScript("$('#btCancel').removeAttr('disabled','disabled');", True)

        End If
        ' The form is cleared and reloaded after every outcome. Because LoadSavedData sets the
        ' lock state again from whether a saved row remains, it has the final say over the button
        ' states chosen above, unless it fails with an exception.
        clearData()
        LoadSavedData()


    End Sub

    ''' <summary>
    ''' Resets every field to blank, unchecked or "NA", and hides the Others row. The radio lists
    ''' must contain the values "NA" and "1", since setting SelectedValue to a missing value throws.
    ''' </summary>
    Sub clearData()
        txtreason.Value = String.Empty
        txtCoMorbid.Value = String.Empty
        txtSignificantFindings.Value = String.Empty
        txtConditionOnDischarge.Value = String.Empty
        txtotherinst.Value = String.Empty
        ' Arrival time is blanked here. LoadSavedData refills it only when an assessment row
        ' exists, because the Page_Load default is not applied again on this postback.
        txtArrivalTime.Value = String.Empty
        txtAdmissDischargeTime.Value = String.Empty
        txtreason.Value = String.Empty
        txtCoMorbid.Value = String.Empty
        txtSignificantFindings.Value = String.Empty
        txtConditionOnDischarge.Value = String.Empty
        txtotherinst.Value = String.Empty
        chksignAuth.Checked = False
        hidValidateStatus.Value = "N"
        RadFollowUp.SelectedValue = "NA"
        RadInsOnMedications.SelectedValue = "NA"
        RadInsOnDiet.SelectedValue = "NA"
        RadHomeCareIns.SelectedValue = "NA"
        ' The integer 1 is converted to the string "1" for SelectedValue.
        RadModeOfTrans.SelectedValue = 1
        txtModeOfTrans.Value = ""
        TrOthers.Visible = False
    End Sub

End Class
