Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.Services

Partial Class OP_Default
    Inherits System.Web.UI.Page
    Private _genFun As New GenFunction
    Dim decimalCount As Decimal
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Runs on every request, postbacks included, so the hidden fields are refilled and the
        ' insurance list is bound again each time; the request must carry docode, ptno, mhcode,
        ' vscslno and previnsslno, or ToString is called on Nothing.
        _genFun.CheckSession()
        hiddocode.Value = Request("docode").ToString()
        hidptno.Value = Request("ptno").ToString()
        hidmhcode.Value = Request("mhcode").ToString()
        hidvscslno.Value = Request("vscslno").ToString()
        hidPrevinsslno.Value = Request("previnsslno").ToString()
        GetInsurancelist(Request("ptno"), Request("mhcode"))

    End Sub
    'Show the insurance list
    Private Sub GetInsurancelist(ByVal ptno As String, ByVal mhcode As String)
        ' Binds the patient's insurance rows to the repeater and then runs the client ApplyClass
        ' script, whether or not any rows came back.
        Dim _opbill As New OPBillBLL
        Dim _dt As DataTable
        Dim _dttemp As DataTable
        _dt = _opbill.GetInsuranceList(ptno, mhcode)
        If _dt.Rows.Count > 0 Then
            rptinsurancelist.DataSource = _dt
            rptinsurancelist.DataBind()
        Else
            ' With no rows, a zero-row table with these column names is bound instead, so the
            ' repeater still gets a data source that has these fields.
            _dttemp = New DataTable
            _dttemp.Columns.Add("TPA_NAME")
            _dttemp.Columns.Add("INS_SLNO")
            _dttemp.Columns.Add("SC_CODE")
            _dttemp.Columns.Add("IN_CODE")
            _dttemp.Columns.Add("PO_CODE")
            _dttemp.Columns.Add("INC_DESC")
            _dttemp.Columns.Add("POC_NAME")
            _dttemp.Columns.Add("INS_POLICYNO")
            _dttemp.Columns.Add("IND_PTO")
            _dttemp.Columns.Add("stat")
            rptinsurancelist.DataSource = _dttemp
            rptinsurancelist.DataBind()
        End If
        _genFun.RunScript(Me, "ApplyClass();", True)
    End Sub


    ''' <summary>
    ''' Rebinds the list, then looks for a recalculation only when the insurance picked for editing
    ''' is the one the page opened with.
    ''' </summary>
    Protected Sub btnadvsav_ServerClick(sender As Object, e As EventArgs) Handles btnadvsav.ServerClick
        GetInsurancelist(Request("ptno"), Request("mhcode"))
        Dim _opbill As New OPBillBLL
        Dim _ipBill As New IpDischargeBillBLL
        Dim _status As Boolean = True
        ' For example, previous serial 5 and edited serial 5 go on to the flag check, while 5 and
        ' 7 stop here after the rebind.
        If hidPrevinsslno.Value = hidEditInsslno.Value Then
            Dim _result As String
            If Request("Module") = "IP" Then
                _result = _ipBill.GetRecalcFlagForInsurance(hidPrevinsslno.Value)
                ' Only a flag of exactly "Y" reloads the insurance; IP uses the ipno from the
                ' request and OP uses the visit and doctor codes kept in hidden fields.
                If _result = "Y" Then
                    _status = _ipBill.ReloadProcedureInsurance(Request("ipno"), hidptno.Value, hidmhcode.Value, Hidsccode.Value, hidPrevinsslno.Value)
                End If
            Else
                _result = _opbill.GetRecalcFlagForInsurance(hidPrevinsslno.Value)
                If _result = "Y" Then
                    _status = _opbill.ReloadInsurance(hidptno.Value, hidmhcode.Value, hidvscslno.Value, Hidsccode.Value, hiddocode.Value, hidPrevinsslno.Value)
                End If
            End If
        End If
    End Sub
    'Change Insurance
    <WebMethod()>
    Public Shared Function ChangeIns(paramData As Dictionary(Of String, String)) As Boolean
        ' Page method called from client script; the Dictionary indexer throws
        ' KeyNotFoundException if a needed key is missing, and IP and OP need different keys (ipno
        ' and callfrom versus vscslno and docode).
        Dim _opbill As New OPBillBLL
        Dim _ipBill As New IpDischargeBillBLL
        Dim _status As Boolean = False
        If paramData("module") = "IP" Then
            _status = _ipBill.GetProcedureInsurance(paramData("ipno").ToString(), paramData("ptno").ToString(), paramData("mhcode").ToString(), paramData("sccode").ToString(), paramData("insslno").ToString(), "", paramData("callfrom").ToString())
        Else
            _status = _opbill.ChangeInsurance(paramData("ptno").ToString(), paramData("mhcode").ToString(), paramData("vscslno").ToString(), paramData("sccode").ToString(), paramData("docode").ToString(), paramData("insslno").ToString())
        End If
        Return _status
    End Function

    <WebMethod()>
    Public Shared Function CheckInsDate(paramData As Dictionary(Of String, String)) As Boolean
        Dim _op As New OPBillBLL
        Dim _returnStatus As Boolean = False
        ' A Nothing Date is Date.MinValue, so a missing from-date never blocks, and a missing
        ' to-date stays at MaxValue.
        Dim _ibPfdate As Date = Nothing
        Dim _ibTo As Date = Date.MaxValue
        Dim _dt As DataTable
        ' Rows(0) is read without a row-count check, and a blank INS_SLNO leaves the result False.
        _dt = _op.CheckInsDate(paramData("insslno").ToString())
        If _dt.Rows(0)("INS_SLNO").ToString().Trim.Length > 0 Then
            If IsDBNull(_dt.Rows(0)("IND_PFDATE")) = False Then
                _ibPfdate = _dt.Rows(0)("IND_PFDATE")
            End If
            If IsDBNull(_dt.Rows(0)("IND_PTO")) = False Then
                _ibTo = _dt.Rows(0)("IND_PTO")
            End If
            ' Any stored bound makes the window test apply; with both dates null the insurance
            ' counts as valid. Example: from-date null and to-date yesterday gives MinValue and
            ' yesterday, and yesterday < now, so the result is False.
            If IsDBNull(_dt.Rows(0)("IND_PFDATE")) = False Or IsDBNull(_dt.Rows(0)("IND_PTO")) = False Then
                If _ibPfdate > _ibTo Or _ibTo < Date.Now Or _ibPfdate > Date.Now Then
                    _returnStatus = False
                Else
                    _returnStatus = True
                End If
            Else
                _returnStatus = True
            End If
        End If
        Return _returnStatus
    End Function
    'Change Radio Button checked(EHAT-18)
    Protected Sub rptinsurancelist_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles rptinsurancelist.ItemDataBound
        ' Header, footer and separator items are skipped because they lack these controls.
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            Dim _hdnInsslno As HtmlInputHidden
            ' At ItemDataBound time the item being bound is the repeater's last child, so these
            ' lookups reach the current row's controls.
            _hdnInsslno = rptinsurancelist.Controls(rptinsurancelist.Controls.Count - 1).FindControl("hdninsslno")
            Dim _radioSelect As HtmlInputRadioButton
            _radioSelect = rptinsurancelist.Controls(rptinsurancelist.Controls.Count - 1).FindControl("radselect")
            ' The radio is checked when the row's serial equals the one the page was opened with,
            ' and every other row's radio is cleared.
            If _hdnInsslno.Value = hidPrevinsslno.Value Then
                _radioSelect.Checked = True
            Else
                _radioSelect.Checked = False
            End If
        End If
    End Sub
End Class
