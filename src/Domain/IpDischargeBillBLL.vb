Namespace Cylaza.Mediware.CAS.Domain
    'IP billing: the insurance of an IP admission
    Public Class IpDischargeBillBLL
        Public Function GetRecalcFlagForInsurance(ByVal insslno As String) As String
            Return New OPBillBLL().GetRecalcFlagForInsurance(insslno)
        End Function

        'Set the IP admission's insurance and scheme (an empty insslno clears them); True when an admission was changed.
        'procode and callfrom concern the wider billing's procedures: the admission here holds one insurance.
        Public Function GetProcedureInsurance(ByVal ipno As String, ByVal ptno As String, ByVal mhcode As String, ByVal sccode As String, ByVal insslno As String, ByVal procode As String, ByVal callfrom As String) As Boolean
            Return ExecuteNonQuery("UPDATE ip_admission SET ins_slno = NULLIF(@insslno, '')::int, sc_code = NULLIF(@sccode, '') WHERE ip_no = @ipno AND pt_no = @ptno AND mh_code = @mhcode", "insslno", insslno, "sccode", sccode, "ipno", ipno, "ptno", ptno, "mhcode", mhcode) > 0
        End Function

        'Apply the edited insurance to the IP admission again and reset its recalc flag
        Public Function ReloadProcedureInsurance(ByVal ipno As String, ByVal ptno As String, ByVal mhcode As String, ByVal sccode As String, ByVal insslno As String) As Boolean
            Return GetProcedureInsurance(ipno, ptno, mhcode, sccode, insslno, "", "") AndAlso OPBillBLL.ResetRecalcFlag(insslno)
        End Function
    End Class
End Namespace
