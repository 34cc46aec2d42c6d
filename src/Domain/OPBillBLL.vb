Namespace Cylaza.Mediware.CAS.Domain
    'OP billing: the patient's insurances and the insurance of an OP visit
    Public Class OPBillBLL
        'The patient's insurances for a hospital code
        Public Function GetInsuranceList(ByVal ptno As String, ByVal mhcode As String) As DataTable
            Return GetDataTable("SELECT tpa_name AS ""TPA_NAME"", ins_slno AS ""INS_SLNO"", sc_code AS ""SC_CODE"", in_code AS ""IN_CODE"", po_code AS ""PO_CODE"", inc_desc AS ""INC_DESC"", poc_name AS ""POC_NAME"", ins_policyno AS ""INS_POLICYNO"", ind_pto AS ""IND_PTO"", ins_status AS ""stat"" FROM patient_insurance WHERE pt_no = @ptno AND mh_code = @mhcode ORDER BY ins_slno", "ptno", ptno, "mhcode", mhcode)
        End Function

        'Always one row: INS_SLNO (empty when the insurance is unknown), IND_PFDATE, IND_PTO
        Public Function CheckInsDate(ByVal insslno As String) As DataTable
            Return GetDataTable("SELECT COALESCE(i.ins_slno::text, '') AS ""INS_SLNO"", i.ind_pfdate AS ""IND_PFDATE"", i.ind_pto AS ""IND_PTO"" FROM (SELECT 1) AS one LEFT JOIN patient_insurance i ON i.ins_slno::text = @insslno", "insslno", insslno)
        End Function

        'Y when the insurance was edited and the bills holding it must apply it again
        Public Function GetRecalcFlagForInsurance(ByVal insslno As String) As String
            Dim _dt As DataTable = GetDataTable("SELECT ins_recalc FROM patient_insurance WHERE ins_slno::text = @insslno", "insslno", insslno)
            Return If(_dt.Rows.Count = 0, "", _dt.Rows(0)(0).ToString())
        End Function

        'Set the OP visit's insurance and scheme (an empty insslno clears them); True when a visit was changed
        Public Function ChangeInsurance(ByVal ptno As String, ByVal mhcode As String, ByVal vscslno As String, ByVal sccode As String, ByVal docode As String, ByVal insslno As String) As Boolean
            Return ExecuteNonQuery("UPDATE op_visit SET ins_slno = NULLIF(@insslno, '')::int, sc_code = NULLIF(@sccode, '') WHERE pt_no = @ptno AND mh_code = @mhcode AND vs_cslno = @vscslno AND do_code = @docode", "insslno", insslno, "sccode", sccode, "ptno", ptno, "mhcode", mhcode, "vscslno", vscslno, "docode", docode) > 0
        End Function

        'Apply the edited insurance to the OP visit again and reset its recalc flag
        Public Function ReloadInsurance(ByVal ptno As String, ByVal mhcode As String, ByVal vscslno As String, ByVal sccode As String, ByVal docode As String, ByVal insslno As String) As Boolean
            Return ChangeInsurance(ptno, mhcode, vscslno, sccode, docode, insslno) AndAlso ResetRecalcFlag(insslno)
        End Function

        Friend Shared Function ResetRecalcFlag(ByVal insslno As String) As Boolean
            Return ExecuteNonQuery("UPDATE patient_insurance SET ins_recalc = 'N' WHERE ins_slno::text = @insslno", "insslno", insslno) > 0
        End Function
    End Class
End Namespace
