Imports Npgsql
Imports NpgsqlTypes

Namespace Cylaza.Mediware.CAS.Domain

    Public Class InsuranceBLL

        ''' <summary>
        ''' The bills dated from dtFrom to dtTo, both whole days, in date order: of the patient sPtNo
        ''' unless it is empty, and of the modules sModules (codes joined by "~", or "All").
        ''' </summary>
        Public Function GetPreviousBill(ByVal sPtNo As String, ByVal sModules As String, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal sBillNo As String) As DataTable
            Dim sSql As String = "SELECT b.pt_no AS ""PT_NO"", b.ptc_ptname AS ""PTC_PTNAME"", CASE b.mod_code WHEN 'O' THEN 'OP' WHEN 'I' THEN 'IP' WHEN 'P' THEN 'Pharmacy' ELSE 'Billing' END AS ""MODULES"", b.op_no AS ""OP_NO"", b.opd_date AS ""OPD_DATE"", " &
                "b.doc_name AS ""DOC_NAME"", b.cuc_name AS ""CUC_NAME"", b.inc_desc AS ""INC_DESC"", b.opn_gross AS ""OPN_GROSS"", b.opn_discount AS ""OPN_DISCOUNT"", " &
                "b.credit AS ""CREDIT"", b.rpn_ptpayable AS ""RPN_PTPAYABLE"", b.dueamt AS ""DUEAMT"", b.receive AS ""RECEIVE"" " &
                "FROM bills b " &
                "WHERE b.opd_date >= @from AND b.opd_date < @to AND (@ptno = '' OR b.pt_no = @ptno) AND (@modules = 'All' OR b.mod_code = ANY(string_to_array(@modules, '~'))) " &
                "ORDER BY b.opd_date, b.op_no"
            Return FillTable(sSql,
                New NpgsqlParameter("from", NpgsqlDbType.Timestamp) With {.Value = dtFrom.Date},
                New NpgsqlParameter("to", NpgsqlDbType.Timestamp) With {.Value = dtTo.Date.AddDays(1)},
                New NpgsqlParameter("ptno", NpgsqlDbType.Text) With {.Value = If(sPtNo, "")},
                New NpgsqlParameter("modules", NpgsqlDbType.Text) With {.Value = If(sModules, "")})
        End Function

        ''' <summary>
        ''' The hospital's name, address and phone, for the exports' header.
        ''' </summary>
        Public Function GetHospitalDetails() As DataTable
            Return FillTable("SELECT hoc_name, hoc_address AS ""Address"", hoc_phone FROM hospital")
        End Function

    End Class

End Namespace
