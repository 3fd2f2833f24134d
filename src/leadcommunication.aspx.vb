Imports System.Data
Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Net.Mail
Imports System.Web
Imports System.IO
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports System.Text.RegularExpressions


Partial Class LeadCommunication
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Filled from the session on every request; the save path reads the user code from hfuserCode
    ''' instead.
    ''' </summary>
    Dim userCode As String
    Dim _registrationBLL As New RegistrationBLL
    ''' <summary>
    ''' Used by Page_Load and grid paging; LoadLead and SavePage each declare a local
    ''' LeadManagementBLL of the same name, which hides this field inside them.
    ''' </summary>
    Dim _leadManagementBLL As New LeadManagementBLL
    Dim _HospSettingDto As New HospitalSettingsDto
    Dim sexvar As String
    ''' <summary>
    ''' Used for logging and date conversion; SavePage declares a local _genfun, so it reaches this
    ''' field through Me._genfun.
    ''' </summary>
    Dim _genfun As New GenFunction
    Dim _appSetting As New AppSettings
    Dim _SettingsBLL As New SettingsBLL
    ''' <summary>
    ''' Copies the user and hospital codes into hidden fields, fills the four lookup dropdowns on
    ''' the first request, and loads the lead header and its history grid when an ldcslno query
    ''' value is present. Any exception is logged and swallowed, so the page still renders.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim cls As New GenFunction
            ' CheckSession runs before Session("UserCode") is read; if that value were missing,
            ' ToString would throw and the exception would only be logged.
            cls.CheckSession()
            userCode = Session("UserCode").ToString()
            ' Hidden fields keep these codes across postbacks, and SavePage and LoadLead read them
            ' from here rather than from the session.
            hfuserCode.Value = userCode
            hfmhcode.Value = Session("HoCode")
            Dim _SalutationBLL As New SalutationBLL
            Dim _SettingsBLL As New SettingsBLL
            Dim dt As New DataTable
            Dim Purposedt As New DataTable

            Dim LeadStatusdt As New DataTable
            Dim Leadresultdt As New DataTable
            Dim CommForLead As New DataTable

            ' Binding only on the first request lets view state keep each dropdown's items and the
            ' user's selections on postback; rebinding would reset them.
            If Not IsPostBack Then

                Purposedt = _leadManagementBLL.GetLeadPurpose("")
                cmbPurpose.DataSource = Purposedt
                cmbPurpose.DataTextField = "CPC_DESC"
                cmbPurpose.DataValueField = "CPC_CODE"
                cmbPurpose.DataBind()

                ' The "--Select--" entry with value "0" is inserted after DataBind, because
                ' DataBind would otherwise clear it; SavePage treats "0" as no selection.
                cmbPurpose.Items.Insert(0, New ListItem("--Select--", "0"))


                LeadStatusdt = _leadManagementBLL.GetLeadStatus("")


                cmbLeadStatus.DataSource = LeadStatusdt
                cmbLeadStatus.DataTextField = "LSC_DESC"
                cmbLeadStatus.DataValueField = "LSC_CODE"
                cmbLeadStatus.DataBind()

                cmbLeadStatus.Items.Insert(0, New ListItem("--Select--", "0"))

                Leadresultdt = _leadManagementBLL.GetLeadResult("")
                cmbleadRslt.DataSource = Leadresultdt
                cmbleadRslt.DataTextField = "CRC_DESC"
                cmbleadRslt.DataValueField = "CRC_CODE"
                cmbleadRslt.DataBind()

                cmbleadRslt.Items.Insert(0, New ListItem("--Select--", "0"))

                CommForLead = _leadManagementBLL.GetCommunicationForLead("")
                cmbPrefCom.DataSource = CommForLead
                cmbPrefCom.DataTextField = "CTC_DESC"
                cmbPrefCom.DataValueField = "CTC_CODE"
                cmbPrefCom.DataBind()

                cmbPrefCom.Items.Insert(0, New ListItem("--Select--", "0"))

                ' The server-supplied date string is parsed as dd/MM/yyyy and written back in the
                ' same format as the entry date.
                Dim strToday As String = New BillRefundBLL().GetDate()
                Dim strsearchTextFrom As String = ""
                Dim dtToday As DateTime
                _genfun.ConvertToDate(strToday, dtToday, "dd/MM/yyyy")
                txtRegDate.Value = _genfun.GetDateString(dtToday, "dd/MM/yyyy")
                ' A missing query value comes back as Nothing, and in VB Nothing = "" is True, so
                ' the lead load and grid fill are skipped.
                If Not Request("ldcslno") = "" Then
                    LoadLead(Request("ldcslno").ToString())
                    ' The grid filter is a where-clause fragment built first from the hospital
                    ' code; IIf falls back to an empty code when the session holds none.
                    strsearchTextFrom = " MKLEADCommu.LCC_MHCODE ='" & IIf(Session("HoCode") <> Nothing, Session("HoCode"), "") & "'"
                    Dim ldcslno = Request("ldcslno")
                    ' Doubling single quotes keeps the serial inside the literal, so O'1 is sent
                    ' as O''1.
                    strsearchTextFrom = strsearchTextFrom + " and MKLEADCommu.LDC_SLNO = '" & ldcslno.Replace("'", "''") & "'"
                    dt = _leadManagementBLL.CommSearch(strsearchTextFrom)
                    ' Both branches bind dt, so an empty result still binds and the grid shows its
                    ' empty state.
                    If Not IsNothing(dt) And dt.Rows.Count > 0 Then
                        grdPatients.DataSource = dt
                        grdPatients.DataBind()

                    Else
                        grdPatients.DataSource = dt
                        grdPatients.DataBind()

                    End If
                End If
            End If

        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the lead serial that SavePage sends as LDC_SLNO, shows the follow-up count, and shows
    ''' the lead number from the first detail row.
    ''' </summary>
    Private Sub LoadLead(ByVal LDC_SLNO As String)
        Dim _leadManagementBLL As New LeadManagementBLL
        Dim dt As New DataTable
        Try
            hidldcSlno.Value = LDC_SLNO
            ' Needs hfmhcode to be filled already; Page_Load sets it earlier in the same request,
            ' before calling this.
            Dim cnt = _leadManagementBLL.GetFollowUpCnt(LDC_SLNO, hfmhcode.Value)
            txtfcnt.Value = cnt
            dt = _leadManagementBLL.LeadDetails(LDC_SLNO)
            ' When no detail row comes back, txtLeadno keeps its previous value.
            If dt.Rows.Count > 0 Then
                txtLeadno.Value = dt.Rows(0)("LDC_NO").ToString()
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Registers client script through ScriptManager so it also runs after partial postbacks; with
    ''' addScriptTag it is wrapped to run once the DOM is ready.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key joins a seconds timestamp with Rnd so that several scripts in one request get
        ' different keys; the final True makes ASP.NET add the script tags.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)
    End Sub
    ''' <summary>
    ''' Resets the entry fields after a successful save, sets the entry date to the server date
    ''' again, and reloads the lead so the follow-up count includes the new entry. The communication
    ''' mode dropdown is not cleared.
    ''' </summary>
    Private Sub CleanLabels()
        txtdescription.Value = String.Empty
        cmbleadRslt.ClearSelection()
        cmbLeadStatus.ClearSelection()
        cmbPurpose.ClearSelection()
        Dim strToday As String = New BillRefundBLL().GetDate()
        Dim dtToday As DateTime
        _genfun.ConvertToDate(strToday, dtToday, "dd/MM/yyyy")
        ' InvariantCulture keeps the slashes literal whatever the thread culture is.
        txtRegDate.Value = dtToday.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        txtFollowupDate.Value = Nothing
        If Not Request("ldcslno") = "" Then
            LoadLead(Request("ldcslno").ToString())
        End If
    End Sub

    Public Function IsEmail(email As String) As Boolean
        Static EmailRegex As Regex = New Regex("^[_a-z0-9-]+(\.[a-z0-9-]+)*@[a-z0-9-]+(\.[a-z0-9-]+)*(\.[a-z]{2,4})$", RegexOptions.IgnoreCase)
        Return EmailRegex.IsMatch(email)
    End Function
    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first failure with a warning and focus
    ''' on that field. It then fills the DTO, parses the dates and saves. On success it shows a
    ''' message, resets the form and rebinds the grid. It returns False on validation failure, save
    ''' failure or exception.
    ''' </summary>
    Private Function SavePage() As Boolean
        Dim _leadManagementBLL As New LeadManagementBLL
        Dim LeadCommDTO As New LeadCommunicationDto
        Dim _SettingsBLL As New SettingsBLL
        Dim dtFees As New ReceiptDTO
        Dim _genfun As New GenFunction
        Dim dt As New DataTable
        Dim _registrationBLL As New RegistrationBLL
        Dim blnFlag As Boolean = False
        Dim dtParsed As DateTime
        Dim DateStr As String
        Dim poststr As String = ""
        Try
            ' "0" is the placeholder value inserted in Page_Load.
            If cmbLeadStatus.SelectedValue = "0" Then
                RunScript("ShowError('Warning','Enter  Status');")
                cmbLeadStatus.Focus()
                SavePage = False : Exit Function
            End If
            If cmbPurpose.SelectedValue = "0" Then
                RunScript("ShowError('Warning','Enter Purpose');")
                cmbPurpose.Focus()
                SavePage = False : Exit Function
            End If
            If cmbleadRslt.SelectedValue = "0" Then
                RunScript("ShowError('Warning','Enter Result');")
                cmbleadRslt.Focus()
                SavePage = False : Exit Function
            End If
            If txtdescription.Value = "" Then
                RunScript("ShowError('Warning','Enter Remarks');")
                txtdescription.Focus()
                SavePage = False : Exit Function
            End If
            If cmbPrefCom.SelectedValue = "0" Then
                RunScript("ShowError('Warning','Enter Communication Mode');")
                cmbPrefCom.Focus()
                SavePage = False : Exit Function
            End If
            ' An empty value is caught here; a value that does not parse as dd/MM/yyyy gets the
            ' same message below.
            If txtFollowupDate.Value = "" Then
                RunScript("ShowError('Warning','Enter Follow up date');")
                txtFollowupDate.Focus()
                SavePage = False : Exit Function
            End If

            LeadCommDTO.CPC_CODE = cmbPurpose.SelectedValue
            LeadCommDTO.CRC_CODE = cmbleadRslt.SelectedValue
            LeadCommDTO.LSC_CODE = cmbLeadStatus.SelectedValue
            LeadCommDTO.CTC_CODE = cmbPrefCom.SelectedValue
            LeadCommDTO.LCC_REMARK = txtdescription.Value

            DateStr = txtFollowupDate.Value
            ' ConvertToDate reports success as a Boolean and puts the parsed value in dtParsed,
            ' which is reused for the entry date.
            If (_genfun.ConvertToDate(DateStr, dtParsed, "dd/MM/yyyy")) Then
                LeadCommDTO.FollowUpDt = dtParsed
            Else
                RunScript("ShowError('Warning','Enter Follow up date');")
                txtFollowupDate.Focus()
                SavePage = False : Exit Function
            End If

            ' A bad entry date does not stop the save; EntDate is simply not set.
            DateStr = txtRegDate.Value
            If (_genfun.ConvertToDate(DateStr, dtParsed, "dd/MM/yyyy")) Then
                LeadCommDTO.EntDate = dtParsed
            End If


            ' An empty hidden field is sent as an empty LDC_SLNO, which is what happens when no
            ' lead was loaded.
            If Not hidldcSlno.Value = "" Then
                LeadCommDTO.LDC_SLNO = hidldcSlno.Value
            Else
                LeadCommDTO.LDC_SLNO = ""
            End If
            ' This class only reads hidPrevSlno; whatever value posts back is sent as LCC_SLNO.
            If Not hidPrevSlno.Value = "" Then
                LeadCommDTO.LCC_SLNO = hidPrevSlno.Value
            Else
                LeadCommDTO.LCC_SLNO = ""
            End If
            ' Takes the codes from the hidden fields Page_Load filled, not from the session.
            LeadCommDTO.LCC_MHCODE = hfmhcode.Value
            LeadCommDTO.UserCode = hfuserCode.Value

            blnFlag = _leadManagementBLL.SaveLeadCommunication(LeadCommDTO)
            If blnFlag Then
                ' Me. is needed because the local _genfun hides the field.
                Me._genfun.RunScript(Me, "ShowError('Info','Data saved successfully')", True)
                CleanLabels()
                ' Rebuilds the Page_Load filter; on postback the query string is still available,
                ' so the grid stays limited to the same lead.
                poststr = " MKLEADCommu.LCC_MHCODE ='" & IIf(Session("HoCode") <> Nothing, Session("HoCode"), "") & "'"
                If Not Request("ldcslno") = "" Then
                    Dim ldcslno = Request("ldcslno")
                    poststr = poststr + " and MKLEADCommu.LDC_SLNO = '" & ldcslno.Replace("'", "''") & "'"
                End If
                dt = _leadManagementBLL.CommSearch(poststr)
                If Not IsNothing(dt) And dt.Rows.Count > 0 Then
                    grdPatients.DataSource = dt
                    grdPatients.DataBind()

                Else
                    ' With no rows, binding Nothing clears the grid.
                    grdPatients.DataSource = Nothing
                    grdPatients.DataBind()

                End If


            Else
                Return False
            End If
        Catch ex As Exception
            Dim logGenfun As New GenFunction
            logGenfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The save result is not used here; SavePage reports its outcome to the user itself.
    ''' </summary>
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.ServerClick
        Dim _genfun As New GenFunction
        SavePage()
    End Sub

    Protected Sub btPatientSearch_ServerClick(sender As Object, e As EventArgs) Handles btPatientSearch.ServerClick
    End Sub

    ''' <summary>
    ''' Data source controls are not used, so each page change must refetch and rebind. PageIndex is
    ''' set before DataBind so the new page is the one shown.
    ''' </summary>
    Protected Sub grdPatients_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdPatients.PageIndexChanging
        Dim poststr As String = ""
        Dim dt As New DataTable
        grdPatients.PageIndex = e.NewPageIndex
        ' Same filter as in Page_Load and SavePage, so the paged rows match the rows first shown.
        poststr = " MKLEADCommu.LCC_MHCODE ='" & IIf(Session("HoCode") <> Nothing, Session("HoCode"), "") & "'"
        If Not Request("ldcslno") = "" Then
            Dim ldcslno = Request("ldcslno")
            poststr = poststr + " and MKLEADCommu.LDC_SLNO = '" & ldcslno.Replace("'", "''") & "'"
        End If
        dt = _leadManagementBLL.CommSearch(poststr)
        If Not IsNothing(dt) And dt.Rows.Count > 0 Then
            grdPatients.DataSource = dt
            grdPatients.DataBind()

        Else
            grdPatients.DataSource = Nothing
            grdPatients.DataBind()

        End If
    End Sub


End Class
