Option Strict On
Option Explicit On


Namespace ASP
Public Class emr_erdischargesummary_aspx
    Inherits Global.EMR_ERDischargeSummary

    Private Shared __initialized As Boolean

    Private Shared __stringResource As Object

    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/EMR/ERDischargeSummary.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(1) As String
            dependencies(0) = "~/EMR/ERDischargeSummary.aspx"
            dependencies(1) = "~/EMR/ERDischargeSummary.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlMetaContentType() As System.Web.UI.HtmlControls.HtmlMeta
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlMeta()
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
        __ctrl.Content = "text/html; charset=utf-8"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlTitle() As System.Web.UI.HtmlControls.HtmlTitle
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTitle()
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("ER Discharge Summary"))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlLinkPatientRecordCss() As System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlLink()
        __ctrl.Href = "../css/EMRPatientRecord.css"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlLinkNSStyleCss() As System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlLink()
        __ctrl.Href = "../css/NSStyle.css"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlLinkEMRStyleCss() As System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlLink()
        __ctrl.Href = "../css/EMRStyle.css"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlLinkJQueryUICss() As System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlLink()
        __ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlLinkDateTimePickerCss() As System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlLink()
        __ctrl.Href = "../CSS/jquery.datetimepicker.css"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlHead() As System.Web.UI.HtmlControls.HtmlHead
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlHead("head")
        Dim meta As System.Web.UI.HtmlControls.HtmlMeta = __BuildControlMetaContentType()
        Dim title As System.Web.UI.HtmlControls.HtmlTitle
        Dim patientRecordCss, nsStyleCss, emrStyleCss, jqueryUICss, dateTimePickerCss As System.Web.UI.HtmlControls.HtmlLink
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(meta)
        title = __BuildControlTitle()
        __parser.AddParsedSubObject(title)
        patientRecordCss = __BuildControlLinkPatientRecordCss()
        __parser.AddParsedSubObject(patientRecordCss)
        nsStyleCss = __BuildControlLinkNSStyleCss()
        __parser.AddParsedSubObject(nsStyleCss)
        emrStyleCss = __BuildControlLinkEMRStyleCss()
        __parser.AddParsedSubObject(emrStyleCss)
        jqueryUICss = __BuildControlLinkJQueryUICss()
        __parser.AddParsedSubObject(jqueryUICss)
        dateTimePickerCss = __BuildControlLinkDateTimePickerCss()
        __parser.AddParsedSubObject(dateTimePickerCss)
        __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __RenderHead))
        Return __ctrl
    End Function

    Private Sub __RenderHead(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "    <script type=""text/javascript"" src=""../jqueryui/js/date.js""></script>" & vbCrLf & vbCrLf & "    ")
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        parameterContainer.Controls(4).RenderControl(__w)
        parameterContainer.Controls(5).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 0, 457, True)
        parameterContainer.Controls(6).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 457, 3006, True)
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 3463, 2468, True)
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 5931, 1237, True)
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("VisitDate")))
        Me.WriteUTF8ResourceString(__w, 7168, 1039, True)
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("pt_no")))
        __w.Write("' + '&VisitNo=' + '")
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("VisitNo")))
        __w.Write("' + '&DoCode=' + '")
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Docode")))
        __w.Write("' + '&VisitDate=' + '")
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("VisitDate")))
        Me.WriteUTF8ResourceString(__w, 8207, 715, True)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlScriptManager1() As System.Web.UI.ScriptManager
        Dim __ctrl As New System.Web.UI.ScriptManager()
        ScriptManager1 = __ctrl
        __ctrl.ID = "ScriptManager1"
        __ctrl.ScriptMode = System.Web.UI.ScriptMode.Release
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtPassword() As System.Web.UI.HtmlControls.HtmlInputPassword
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputPassword()
        txtPassword = __ctrl
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "password")
        __ctrl.ID = "txtPassword"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlProgressTemplate(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlupdateProgress1() As System.Web.UI.UpdateProgress
        Dim __ctrl As New System.Web.UI.UpdateProgress()
        updateProgress1 = __ctrl
        __ctrl.ProgressTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlProgressTemplate))
        __ctrl.ID = "updateProgress1"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidValidateStatus() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidValidateStatus = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hidValidateStatus"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.Value = "N"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtArrivalTime() As System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
        txtArrivalTime = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtArrivalTime"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "true")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY HH:mm:ss")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory Txt_popup_txt")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "2")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtAdmissDischargeTime() As System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
        txtAdmissDischargeTime = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtAdmissDischargeTime"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onfocus", "javascript:maskedit();")
        __ctrl.MaxLength = 16
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory Txt_popup_txt")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "2")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtreason() As System.Web.UI.HtmlControls.HtmlTextArea
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTextArea()
        txtreason = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "txtreason"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Txt_popup_txt")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98.5%; height: 40px;")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncopy", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onpaste", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncut", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "Reason for Admission")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "400")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtCoMorbid() As System.Web.UI.HtmlControls.HtmlTextArea
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTextArea()
        txtCoMorbid = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "txtCoMorbid"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Txt_popup_txt")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98.5%; height: 40px;")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncopy", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onpaste", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncut", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "Co- morbid (s)")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "400")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlDivDiagnosis() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        DivDiagnosis = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "DivDiagnosis"
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtSignificantFindings() As System.Web.UI.HtmlControls.HtmlTextArea
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTextArea()
        txtSignificantFindings = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "txtSignificantFindings"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Txt_popup_txt")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncopy", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onpaste", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncut", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98.5%; height: 40px;")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "Significant Findings (Significant History & Physical Exam and Investigation Results)")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "400")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlSummaryHeaderCell() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 30%;")
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    <label style=""font-size: 14px; text-decoration: underline; font-weight: bold;"">Summary of procedure and Treatment</label>"))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlSummaryHeaderCells(ByVal __ctrl As System.Web.UI.HtmlControls.HtmlTableCellCollection)
        Dim headerCell As System.Web.UI.HtmlControls.HtmlTableCell = __BuildControlSummaryHeaderCell()
        __ctrl.Add(headerCell)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlSummaryHeaderRow() As System.Web.UI.HtmlControls.HtmlTableRow
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTableRow()
        __BuildControlSummaryHeaderCells(__ctrl.Cells)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlDivInfusion() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        DivInfusion = __ctrl
        __ctrl.ID = "DivInfusion"
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlDivMedication() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        DivMedication = __ctrl
        __ctrl.ID = "DivMedication"
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlSummaryDetailCell() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 70%;")
        Dim infusion, medication As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    "))
        infusion = __BuildControlDivInfusion()
        __parser.AddParsedSubObject(infusion)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    <br />" & vbCrLf & "                                                    "))
        medication = __BuildControlDivMedication()
        __parser.AddParsedSubObject(medication)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlSummaryDetailCells(ByVal __ctrl As System.Web.UI.HtmlControls.HtmlTableCellCollection)
        Dim detailCell As System.Web.UI.HtmlControls.HtmlTableCell = __BuildControlSummaryDetailCell()
        __ctrl.Add(detailCell)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlSummaryDetailRow() As System.Web.UI.HtmlControls.HtmlTableRow
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTableRow()
        __BuildControlSummaryDetailCells(__ctrl.Cells)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlSummaryRows(ByVal __ctrl As System.Web.UI.HtmlControls.HtmlTableRowCollection)
        Dim headerRow As System.Web.UI.HtmlControls.HtmlTableRow = __BuildControlSummaryHeaderRow()
        __ctrl.Add(headerRow)
        Dim detailRow As System.Web.UI.HtmlControls.HtmlTableRow = __BuildControlSummaryDetailRow()
        __ctrl.Add(detailRow)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlTrSummaryOfProcedures() As System.Web.UI.HtmlControls.HtmlTable
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTable()
        TrSummaryOfProcedures = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "W100 LGShadow LGBorder")
        __ctrl.ID = "TrSummaryOfProcedures"
        __ctrl.Visible = False
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "top: 0px; color: black; min-height: 80px;")
        __BuildControlSummaryRows(__ctrl.Rows)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtConditionOnDischarge() As System.Web.UI.HtmlControls.HtmlTextArea
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTextArea()
        txtConditionOnDischarge = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "txtConditionOnDischarge"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Txt_popup_txt")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncopy", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onpaste", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncut", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98.5%; height: 40px;")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "Condition on Discharge")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "400")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadFollowUpYes() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "Y"
        __ctrl.Text = "Yes"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadFollowUpNo() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "N"
        __ctrl.Text = "No"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadFollowUpNA() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "NA"
        __ctrl.Selected = True
        __ctrl.Text = "NA"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlRadFollowUpItems(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)
        Dim yesItem As System.Web.UI.WebControls.ListItem = __BuildControlRadFollowUpYes()
        __ctrl.Add(yesItem)
        Dim noItem As System.Web.UI.WebControls.ListItem = __BuildControlRadFollowUpNo()
        __ctrl.Add(noItem)
        Dim naItem As System.Web.UI.WebControls.ListItem = __BuildControlRadFollowUpNA()
        __ctrl.Add(naItem)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadFollowUp() As System.Web.UI.WebControls.RadioButtonList
        Dim __ctrl As New System.Web.UI.WebControls.RadioButtonList()
        RadFollowUp = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RadFollowUp"
        __ctrl.RepeatDirection = System.Web.UI.WebControls.RepeatDirection.Horizontal
        __BuildControlRadFollowUpItems(__ctrl.Items)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadInsOnMedicationsYes() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "Y"
        __ctrl.Text = "Yes"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadInsOnMedicationsNo() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "N"
        __ctrl.Text = "No"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadInsOnMedicationsNA() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "NA"
        __ctrl.Selected = True
        __ctrl.Text = "NA"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlRadInsOnMedicationsItems(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)
        Dim yesItem As System.Web.UI.WebControls.ListItem = __BuildControlRadInsOnMedicationsYes()
        __ctrl.Add(yesItem)
        Dim noItem As System.Web.UI.WebControls.ListItem = __BuildControlRadInsOnMedicationsNo()
        __ctrl.Add(noItem)
        Dim naItem As System.Web.UI.WebControls.ListItem = __BuildControlRadInsOnMedicationsNA()
        __ctrl.Add(naItem)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadInsOnMedications() As System.Web.UI.WebControls.RadioButtonList
        Dim __ctrl As New System.Web.UI.WebControls.RadioButtonList()
        RadInsOnMedications = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RadInsOnMedications"
        __ctrl.RepeatDirection = System.Web.UI.WebControls.RepeatDirection.Horizontal
        __BuildControlRadInsOnMedicationsItems(__ctrl.Items)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadInsOnDietYes() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "Y"
        __ctrl.Text = "Yes"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadInsOnDietNo() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "N"
        __ctrl.Text = "No"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadInsOnDietNA() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "NA"
        __ctrl.Selected = True
        __ctrl.Text = "NA"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlRadInsOnDietItems(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)
        Dim yesItem As System.Web.UI.WebControls.ListItem = __BuildControlRadInsOnDietYes()
        __ctrl.Add(yesItem)
        Dim noItem As System.Web.UI.WebControls.ListItem = __BuildControlRadInsOnDietNo()
        __ctrl.Add(noItem)
        Dim naItem As System.Web.UI.WebControls.ListItem = __BuildControlRadInsOnDietNA()
        __ctrl.Add(naItem)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadInsOnDiet() As System.Web.UI.WebControls.RadioButtonList
        Dim __ctrl As New System.Web.UI.WebControls.RadioButtonList()
        RadInsOnDiet = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RadInsOnDiet"
        __ctrl.RepeatDirection = System.Web.UI.WebControls.RepeatDirection.Horizontal
        __BuildControlRadInsOnDietItems(__ctrl.Items)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadHomeCareInsYes() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "Y"
        __ctrl.Text = "Yes"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadHomeCareInsNo() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "N"
        __ctrl.Text = "No"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadHomeCareInsNA() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "NA"
        __ctrl.Selected = True
        __ctrl.Text = "NA"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlRadHomeCareInsItems(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)
        Dim yesItem As System.Web.UI.WebControls.ListItem = __BuildControlRadHomeCareInsYes()
        __ctrl.Add(yesItem)
        Dim noItem As System.Web.UI.WebControls.ListItem = __BuildControlRadHomeCareInsNo()
        __ctrl.Add(noItem)
        Dim naItem As System.Web.UI.WebControls.ListItem = __BuildControlRadHomeCareInsNA()
        __ctrl.Add(naItem)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadHomeCareIns() As System.Web.UI.WebControls.RadioButtonList
        Dim __ctrl As New System.Web.UI.WebControls.RadioButtonList()
        RadHomeCareIns = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RadHomeCareIns"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding-right: 5%;")
        __ctrl.RepeatDirection = System.Web.UI.WebControls.RepeatDirection.Horizontal
        __BuildControlRadHomeCareInsItems(__ctrl.Items)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadModeOfTransOwnTransport() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "1"
        __ctrl.Text = "Own Transport"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadModeOfTransAmbulance() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "4"
        __ctrl.Text = "Ambulance"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadModeOfTransOthers() As System.Web.UI.WebControls.ListItem
        Dim __ctrl As New System.Web.UI.WebControls.ListItem()
        __ctrl.Value = "6"
        __ctrl.Text = "Others"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlRadModeOfTransItems(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)
        Dim ownTransportItem As System.Web.UI.WebControls.ListItem = __BuildControlRadModeOfTransOwnTransport()
        __ctrl.Add(ownTransportItem)
        Dim ambulanceItem As System.Web.UI.WebControls.ListItem = __BuildControlRadModeOfTransAmbulance()
        __ctrl.Add(ambulanceItem)
        Dim othersItem As System.Web.UI.WebControls.ListItem = __BuildControlRadModeOfTransOthers()
        __ctrl.Add(othersItem)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRadModeOfTrans() As System.Web.UI.WebControls.RadioButtonList
        Dim __ctrl As New System.Web.UI.WebControls.RadioButtonList()
        RadModeOfTrans = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RadModeOfTrans"
        __ctrl.AutoPostBack = True
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding-right: 5%;")
        __ctrl.RepeatDirection = System.Web.UI.WebControls.RepeatDirection.Horizontal
        __BuildControlRadModeOfTransItems(__ctrl.Items)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlTrOthersEmptyCell() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtModeOfTrans() As System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
        txtModeOfTrans = __ctrl
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtModeOfTrans"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Txt_popup_txt")
        __ctrl.MaxLength = 90
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlTrOthersInputCell() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim modeOfTrans As System.Web.UI.HtmlControls.HtmlInputText
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            <label>Others :  </label>" & vbCrLf & "                                                            "))
        modeOfTrans = __BuildControltxtModeOfTrans()
        __parser.AddParsedSubObject(modeOfTrans)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlTrOthersCells(ByVal __ctrl As System.Web.UI.HtmlControls.HtmlTableCellCollection)
        Dim emptyCell As System.Web.UI.HtmlControls.HtmlTableCell = __BuildControlTrOthersEmptyCell()
        __ctrl.Add(emptyCell)
        Dim inputCell As System.Web.UI.HtmlControls.HtmlTableCell = __BuildControlTrOthersInputCell()
        __ctrl.Add(inputCell)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlTrOthers() As System.Web.UI.HtmlControls.HtmlTableRow
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTableRow()
        TrOthers = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "TrOthers"
        __ctrl.Visible = False
        __BuildControlTrOthersCells(__ctrl.Cells)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlUpdatePanel1Content(ByVal __ctrl As System.Web.UI.Control)
        Dim followUp, insOnMedications, insOnDiet, homeCareIns, modeOfTrans As System.Web.UI.WebControls.RadioButtonList
        Dim othersRow As System.Web.UI.HtmlControls.HtmlTableRow
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8922, 658, True))
        followUp = __BuildControlRadFollowUp()
        __parser.AddParsedSubObject(followUp)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9580, 930, True))
        insOnMedications = __BuildControlRadInsOnMedications()
        __parser.AddParsedSubObject(insOnMedications)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10510, 469, True))
        insOnDiet = __BuildControlRadInsOnDiet()
        __parser.AddParsedSubObject(insOnDiet)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10979, 478, True))
        homeCareIns = __BuildControlRadHomeCareIns()
        __parser.AddParsedSubObject(homeCareIns)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11457, 474, True))
        modeOfTrans = __BuildControlRadModeOfTrans()
        __parser.AddParsedSubObject(modeOfTrans)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                    "))
        othersRow = __BuildControlTrOthers()
        __parser.AddParsedSubObject(othersRow)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                </table>" & vbCrLf & vbCrLf & "                                            "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlUpdatePanel1() As System.Web.UI.UpdatePanel
        Dim __ctrl As New System.Web.UI.UpdatePanel()
        UpdatePanel1 = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlUpdatePanel1Content))
        __ctrl.ID = "UpdatePanel1"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtotherinst() As System.Web.UI.HtmlControls.HtmlTextArea
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTextArea()
        txtotherinst = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "txtotherinst"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Txt_popup_txt")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncopy", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onpaste", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("oncut", "return false")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 97%; height: 110px;")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "Other Instructions")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "400")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchksignAuth() As System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputCheckBox()
        chksignAuth = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "chksignAuth"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllblSigAuth() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblSigAuth = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "lblSigAuth"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("for", "chksignAuth")
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            Signature Authorized"))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivconfirmation() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divconfirmation = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "divconfirmation"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Confirmation")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 20%; text-align: center; padding-top: 3%; padding-bottom: 2%; font-size: 12px; font-weight: bold; display: none;")
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidSaveflag() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidSaveflag = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidSaveflag"
        __ctrl.Value = "F"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidOPNKey() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidOPNKey = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidOPNKey"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidStartOpnKey() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidStartOpnKey = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidStartOpnKey"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlHidNASLNO() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
        HidNASLNO = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "HidNASLNO"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlUpdatePanel2Content(ByVal __ctrl As System.Web.UI.Control)
        Dim validateStatus As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim instructionsPanel As System.Web.UI.UpdatePanel
        Dim otherInstructions As System.Web.UI.HtmlControls.HtmlTextArea
        Dim signAuth As System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim signAuthLabel, confirmation As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim saveFlag, opnKey, startOpnKey, naSlNo As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim arrivalTime, admissDischargeTime As System.Web.UI.HtmlControls.HtmlInputText
        Dim reason, coMorbid As System.Web.UI.HtmlControls.HtmlTextArea
        Dim diagnosis As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim significantFindings As System.Web.UI.HtmlControls.HtmlTextArea
        Dim summaryOfProcedures As System.Web.UI.HtmlControls.HtmlTable
        Dim conditionOnDischarge As System.Web.UI.HtmlControls.HtmlTextArea
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    <div style=""width: 100%; height: 50px; float: left; background-color: rgba(84, 79, 79, 0.17); height: 29px; padding-top: 6px;"">" & vbCrLf & "                        "))
        validateStatus = __BuildControlhidValidateStatus()
        __parser.AddParsedSubObject(validateStatus)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11931, 292, True))
        arrivalTime = __BuildControltxtArrivalTime()
        __parser.AddParsedSubObject(arrivalTime)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12223, 413, True))
        admissDischargeTime = __BuildControltxtAdmissDischargeTime()
        __parser.AddParsedSubObject(admissDischargeTime)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12636, 1174, True))
        reason = __BuildControltxtreason()
        __parser.AddParsedSubObject(reason)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13810, 799, True))
        coMorbid = __BuildControltxtCoMorbid()
        __parser.AddParsedSubObject(coMorbid)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14609, 2014, True))
        diagnosis = __BuildControlDivDiagnosis()
        __parser.AddParsedSubObject(diagnosis)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16623, 869, True))
        significantFindings = __BuildControltxtSignificantFindings()
        __parser.AddParsedSubObject(significantFindings)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        </table>" & vbCrLf & "                                        "))
        summaryOfProcedures = __BuildControlTrSummaryOfProcedures()
        __parser.AddParsedSubObject(summaryOfProcedures)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17492, 651, True))
        conditionOnDischarge = __BuildControltxtConditionOnDischarge()
        __parser.AddParsedSubObject(conditionOnDischarge)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18143, 398, True))
        instructionsPanel = __BuildControlUpdatePanel1()
        __parser.AddParsedSubObject(instructionsPanel)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18541, 753, True))
        otherInstructions = __BuildControltxtotherinst()
        __parser.AddParsedSubObject(otherInstructions)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19294, 423, True))
        signAuth = __BuildControlchksignAuth()
        __parser.AddParsedSubObject(signAuth)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        signAuthLabel = __BuildControllblSigAuth()
        __parser.AddParsedSubObject(signAuthLabel)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19717, 635, True))
        confirmation = __BuildControldivconfirmation()
        __parser.AddParsedSubObject(confirmation)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        saveFlag = __BuildControlhidSaveflag()
        __parser.AddParsedSubObject(saveFlag)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        opnKey = __BuildControlhidOPNKey()
        __parser.AddParsedSubObject(opnKey)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        startOpnKey = __BuildControlhidStartOpnKey()
        __parser.AddParsedSubObject(startOpnKey)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        naSlNo = __BuildControlHidNASLNO()
        __parser.AddParsedSubObject(naSlNo)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlUpdatePanel2() As System.Web.UI.UpdatePanel
        Dim __ctrl As New System.Web.UI.UpdatePanel()
        UpdatePanel2 = __ctrl
        __ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlUpdatePanel2Content))
        __ctrl.ID = "UpdatePanel2"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtSave() As System.Web.UI.WebControls.Button
        Dim __ctrl As New System.Web.UI.WebControls.Button()
        btSave = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btSave"
        __ctrl.CssClass = "NewButton"
        __ctrl.Text = "Save [Alt+S]"
        __ctrl.UseSubmitBehavior = False
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtCancel() As System.Web.UI.WebControls.Button
        Dim __ctrl As New System.Web.UI.WebControls.Button()
        btCancel = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btCancel"
        __ctrl.Text = "Cancel"
        __ctrl.CssClass = "NewButton"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "margin-right: 2%;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlupdButtonsContent(ByVal __ctrl As System.Web.UI.Control)
        Dim saveButton, cancelButton As System.Web.UI.WebControls.Button
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20352, 312, True))
        saveButton = __BuildControlbtSave()
        __parser.AddParsedSubObject(saveButton)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        cancelButton = __BuildControlbtCancel()
        __parser.AddParsedSubObject(cancelButton)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlupdButtons() As System.Web.UI.UpdatePanel
        Dim __ctrl As New System.Web.UI.UpdatePanel()
        updButtons = __ctrl
        __ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlupdButtonsContent))
        __ctrl.ID = "updButtons"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlPrevPregnancies() As System.Web.UI.HtmlControls.HtmlForm
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlForm()
        PrevPregnancies = __ctrl
        __ctrl.ID = "PrevPregnancies"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "overflow-y: hidden;")
        Dim scriptManager As System.Web.UI.ScriptManager
        Dim password As System.Web.UI.HtmlControls.HtmlInputPassword
        Dim progress As System.Web.UI.UpdateProgress
        Dim contentPanel, buttonsPanel As System.Web.UI.UpdatePanel
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
        scriptManager = __BuildControlScriptManager1()
        __parser.AddParsedSubObject(scriptManager)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20664, 341, True))
        password = __BuildControltxtPassword()
        __parser.AddParsedSubObject(password)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "            </table>" & vbCrLf & "        </div>" & vbCrLf & "        "))
        progress = __BuildControlupdateProgress1()
        __parser.AddParsedSubObject(progress)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21005, 355, True))
        contentPanel = __BuildControlUpdatePanel2()
        __parser.AddParsedSubObject(contentPanel)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div id=""divFooterTools"" class=""LGBorder LGShadow"" style=""position: fixed; bottom: -4px; left: 0px; background-color: #f1f1f1; width: 100%; padding: 10px; text-align: right;"">" & vbCrLf & "            "))
        buttonsPanel = __BuildControlupdButtons()
        __parser.AddParsedSubObject(buttonsPanel)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & vbCrLf & "        </div>" & vbCrLf & "    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As emr_erdischargesummary_aspx)
        __ctrl.EnableEventValidation = False
        InitializeCulture()
        Dim head As System.Web.UI.HtmlControls.HtmlHead
        Dim form As System.Web.UI.HtmlControls.HtmlForm
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        head = __BuildControlHead()
        __parser.AddParsedSubObject(head)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<body>" & vbCrLf & "    "))
        form = __BuildControlPrevPregnancies()
        __parser.AddParsedSubObject(form)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return -12493775
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
