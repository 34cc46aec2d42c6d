' Handles both requests over one connection opened from the CAS connection string. A POST binds
' the seven form fields plus ptno and mhcode, updates the row matching insslno when that query
' value is non-empty and inserts one otherwise, then writes a page that closes the window. A GET
' reads the row and renders the fields as inputs, the last two as dates.
Imports System.Configuration
Imports Npgsql

'STAND-IN for the wider application's insurance registration screen (not part of this page). With ptno and mhcode it adds
'an insurance for the patient; with insslno it edits that insurance and sets its recalc flag to Y. It closes its window after saving.
Public Class InsuranceRegistration
    Implements IHttpHandler

    Private Shared ReadOnly _fields As String() = {"tpa_name", "inc_desc", "poc_name", "sc_code", "ins_policyno", "ind_pfdate", "ind_pto"}
    Private Shared ReadOnly _labels As String() = {"TPA", "Insurer", "Policy", "Scheme", "Policy No", "From", "To"}

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim _request As HttpRequest = context.Request
        Using _con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            _con.Open()
            Dim _cmd As New NpgsqlCommand("", _con)
            _cmd.Parameters.AddWithValue("insslno", If(_request.QueryString("insslno"), ""))
            If _request.HttpMethod = "POST" Then
                For Each _field As String In _fields
                    _cmd.Parameters.AddWithValue(_field, If(_request.Form(_field), ""))
                Next
                _cmd.Parameters.AddWithValue("ptno", If(_request.QueryString("ptno"), ""))
                _cmd.Parameters.AddWithValue("mhcode", If(_request.QueryString("mhcode"), ""))
                If _request.QueryString("insslno") <> "" Then
                    _cmd.CommandText = "UPDATE patient_insurance SET tpa_name = @tpa_name, inc_desc = @inc_desc, poc_name = @poc_name, sc_code = @sc_code, ins_policyno = @ins_policyno, ind_pfdate = NULLIF(@ind_pfdate, '')::date, ind_pto = NULLIF(@ind_pto, '')::date, ins_recalc = 'Y' WHERE ins_slno::text = @insslno"
                Else
                    _cmd.CommandText = "INSERT INTO patient_insurance (pt_no, mh_code, tpa_name, inc_desc, poc_name, sc_code, ins_policyno, ind_pfdate, ind_pto) VALUES (@ptno, @mhcode, @tpa_name, @inc_desc, @poc_name, @sc_code, @ins_policyno, NULLIF(@ind_pfdate, '')::date, NULLIF(@ind_pto, '')::date)"
                End If
                _cmd.ExecuteNonQuery()
                context.Response.Write("<!DOCTYPE html><html><body>Saved.<script>window.close();</script></body></html>")
                Return
            End If
            Dim _values As New Dictionary(Of String, String)
            _cmd.CommandText = "SELECT tpa_name, inc_desc, poc_name, sc_code, ins_policyno, to_char(ind_pfdate, 'YYYY-MM-DD'), to_char(ind_pto, 'YYYY-MM-DD') FROM patient_insurance WHERE ins_slno::text = @insslno"
            Using _reader As NpgsqlDataReader = _cmd.ExecuteReader()
                If _reader.Read() Then
                    For i As Integer = 0 To _fields.Length - 1
                        _values(_fields(i)) = If(_reader.IsDBNull(i), "", _reader.GetString(i))
                    Next
                End If
            End Using
            Dim _html As New Text.StringBuilder("<!DOCTYPE html><html><head><title>Insurance registration (stand-in)</title></head><body><form method=""post"">")
            For i As Integer = 0 To _fields.Length - 1
                Dim _value As String = ""
                _values.TryGetValue(_fields(i), _value)
                _html.AppendFormat("<p><label>{0} <input name=""{1}"" id=""{1}"" type=""{2}"" value=""{3}"" /></label></p>", _labels(i), _fields(i), If(i >= 5, "date", "text"), HttpUtility.HtmlAttributeEncode(_value))
            Next
            context.Response.Write(_html.Append("<button type=""submit"" id=""save"">Save</button></form></body></html>").ToString())
        End Using
    End Sub
End Class
