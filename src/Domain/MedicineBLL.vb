Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Favourite medicines of doctors and departments, for OP (consult type O) and IP (I), over the medicine list and the
    ''' external medicine list; and favourites built from billed medicines. Arguments named ArgN are taken for the
    ''' callers' forms and have no bearing on the result.
    ''' </summary>
    Public Class MedicineBLL

        ''' <summary>The medicines on a doctor's bills from @p1 to @p2 (both days) in hospital @p3, or in all for "0".</summary>
        Private Const BilledSql As String = "WITH billed AS (SELECT bm.item_code, b.visit_type FROM bill b JOIN bill_medicine bm ON bm.bill_no = b.bill_no " &
            "WHERE b.docode = @p0 AND b.bill_date BETWEEN @p1::date AND @p2::date AND (@p3 = '0' OR b.mh_code = @p3)) "

        Private Shared Function FavouriteTable(ByVal Department As Boolean, ByVal External As Boolean) As String
            Return If(Department, "dept_", "doctor_") & If(External, "extmed_fav", "med_fav")
        End Function

        ''' <summary>
        ''' One row a medicine whose name holds ItemName (any case), with the grid's columns; Favourites is "Y" where it is
        ''' the owner's favourite for ConsultType (for either type when ConsultType is empty, one row each).
        ''' </summary>
        Private Function GetItems(ByVal Department As Boolean, ByVal External As Boolean, ByVal OwnerCode As String, ByVal FavouritesOnly As Boolean,
                                  ByVal ConsultType As String, ByVal ItemName As String, Optional ByVal CategoryCode As String = "", Optional ByVal GroupCode As String = "") As DataTable
            Dim sql As String = "SELECT ROW_NUMBER() OVER (ORDER BY m.item_name, f.consult_type) AS slno, m.item_name AS ""ItemName"", m.item_code AS ""ItemCode"", " &
                "CASE WHEN f.item_code IS NULL THEN 'N' ELSE 'Y' END AS ""Favourites"", f.uom_code AS ""UOMCode"", f.dosage AS ""DOSAGE"", q.freq_desc AS ""Frequency"", " &
                "f.freq_code AS ""FREQUENCYCODE"", f.consult_type AS ""CONSULT_TYPE"", f.period AS ""Period"", f.period_type AS ""PERIODTYPE"", f.remarks AS ""REMARKS"" " &
                "FROM " & If(External, "external_medicine", "medicine") & " m LEFT JOIN " & FavouriteTable(Department, External) & " f " &
                "ON f.item_code = m.item_code AND f.owner_code = @p0 AND (@p1 = '' OR f.consult_type = @p1) LEFT JOIN frequency q ON q.freq_code = f.freq_code " &
                "WHERE (NOT @p2 OR f.item_code IS NOT NULL) AND m.item_name ILIKE '%' || @p3 || '%'" &
                If(External, "", " AND (@p4 = '' OR m.cat_code = @p4) AND (@p5 = '' OR m.grp_code = @p5)") & " ORDER BY slno"
            Return GetTable(sql, OwnerCode, If(ConsultType, ""), FavouritesOnly, If(ItemName, ""), If(CategoryCode, ""), If(GroupCode, ""))
        End Function

        Public Function GetMedicineItems(ByVal DoctorCode As String, ByVal FavouritesOnly As Boolean, Optional ByVal ConsultType As String = "", Optional ByVal Arg4 As Object = Nothing,
                                         Optional ByVal ItemName As String = "", Optional ByVal Arg6 As Object = Nothing, Optional ByVal CategoryCode As String = "",
                                         Optional ByVal Arg8 As Object = Nothing, Optional ByVal Arg9 As Object = Nothing, Optional ByVal Arg10 As Object = Nothing,
                                         Optional ByVal Arg11 As Object = Nothing, Optional ByVal Arg12 As Object = Nothing, Optional ByVal Arg13 As Object = Nothing,
                                         Optional ByVal Arg14 As Object = Nothing, Optional ByVal Arg15 As Object = Nothing, Optional ByVal Arg16 As Object = Nothing,
                                         Optional ByVal Arg17 As Object = Nothing, Optional ByVal Arg18 As Object = Nothing, Optional ByVal Arg19 As Object = Nothing,
                                         Optional ByVal Arg20 As Object = Nothing, Optional ByVal GroupCode As String = "") As DataTable
            Return GetItems(False, False, DoctorCode, FavouritesOnly, ConsultType, ItemName, CategoryCode, GroupCode)
        End Function

        Public Function GetMedicineItemsDept(ByVal DepartmentCode As String, ByVal FavouritesOnly As Boolean, ByVal ConsultType As String, ByVal Arg4 As Object,
                                             ByVal ItemName As String, Optional ByVal Arg6 As Object = Nothing, Optional ByVal CategoryCode As String = "",
                                             Optional ByVal Arg8 As Object = Nothing, Optional ByVal Arg9 As Object = Nothing, Optional ByVal Arg10 As Object = Nothing,
                                             Optional ByVal Arg11 As Object = Nothing, Optional ByVal Arg12 As Object = Nothing, Optional ByVal Arg13 As Object = Nothing,
                                             Optional ByVal Arg14 As Object = Nothing, Optional ByVal GroupCode As String = "") As DataTable
            Return GetItems(True, False, DepartmentCode, FavouritesOnly, ConsultType, ItemName, CategoryCode, GroupCode)
        End Function

        Public Function GetExternalMedicineItems(ByVal Arg1 As String, ByVal DoctorCode As String, ByVal FavouritesOnly As Boolean, ByVal ConsultType As String,
                                                 ByVal ItemName As String, ByVal Arg6 As Boolean, ByVal Arg7 As Boolean) As DataTable
            Return GetItems(False, True, DoctorCode, FavouritesOnly, ConsultType, ItemName)
        End Function

        Public Function GetExternalMedicineItemsDept(ByVal Arg1 As String, ByVal DepartmentCode As String, ByVal FavouritesOnly As Boolean, ByVal ConsultType As String,
                                                     ByVal ItemName As String, ByVal Arg6 As Boolean, ByVal Arg7 As Boolean) As DataTable
            Return GetItems(True, True, DepartmentCode, FavouritesOnly, ConsultType, ItemName)
        End Function

        Public Function GetUOM() As DataTable
            Return GetTable("SELECT un_code AS ""UN_CODE"", unc_alias AS ""UNC_ALIAS"" FROM uom ORDER BY unc_alias")
        End Function

        ''' <summary>
        ''' Stores each ticked medicine as the doctor's favourite for ConsultType (each medicine's own when it is empty),
        ''' replacing the old one, and drops each unticked one, in one transaction.
        ''' </summary>
        Public Sub SaveFavouriteMedicine(ByVal Medicines As List(Of MedicineDto), ByVal External As Boolean, Optional ByVal ConsultType As String = "")
            SaveFavourites(False, Medicines, External, ConsultType)
        End Sub

        ''' <summary>As SaveFavouriteMedicine, for the department whose code each medicine's DoctorCode holds.</summary>
        Public Sub SaveDepartMedFavourite(ByVal Medicines As List(Of MedicineDto), ByVal External As Boolean, ByVal ConsultType As String)
            SaveFavourites(True, Medicines, External, ConsultType)
        End Sub

        Private Sub SaveFavourites(ByVal Department As Boolean, ByVal Medicines As List(Of MedicineDto), ByVal External As Boolean, ByVal ConsultType As String)
            Dim table As String = FavouriteTable(Department, External)
            Using con As Npgsql.NpgsqlConnection = OpenConnection(), tran As Npgsql.NpgsqlTransaction = con.BeginTransaction()
                For Each med As MedicineDto In Medicines
                    Dim itemCode As Object = If(External, CObj(med.ExternalMedicineCode), med.MedicineCode)
                    Dim consult As String = If(ConsultType = "", med.ConsultType, ConsultType)
                    Execute(con, "DELETE FROM " & table & " WHERE owner_code = @p0 AND item_code = @p1 AND consult_type = @p2", med.DoctorCode, itemCode, consult)
                    If med.Favourites Then
                        Execute(con, "INSERT INTO " & table & " (owner_code, item_code, consult_type, uom_code, dosage, freq_code, period, period_type, remarks, user_code) " &
                                "VALUES (@p0, @p1, @p2, NULLIF(@p3, ''), NULLIF(@p4, ''), NULLIF(@p5, ''), NULLIF(@p6, '')::integer, NULLIF(@p7, ''), NULLIF(@p8, ''), @p9)",
                                med.DoctorCode, itemCode, consult, If(med.UnCode, ""), If(med.Dosage, ""), If(med.FrequencyCode, ""), If(med.Period, ""),
                                If(med.PeriodType, ""), If(med.Remarks, ""), med.UserCode)
                    End If
                Next
                tran.Commit()
            End Using
        End Sub

        ''' <summary>
        ''' One row: BILLEDCOUNT, the distinct medicines on the doctor's bills in the range and hospital; OPCOUNT and IPCOUNT,
        ''' those billed on OP and on IP visits; TotalCount, the doctor's favourites after a save from those bills.
        ''' </summary>
        Public Function GetBilledMedFavList(ByVal FromDate As Date, ByVal ToDate As Date, ByVal DoctorCode As String, ByVal IncludeFavourites As Boolean,
                                            ByVal HospitalCode As String) As DataTable
            Return GetTable(BilledSql & "SELECT (SELECT COUNT(DISTINCT item_code) FROM billed) AS ""BILLEDCOUNT"", " &
                "(SELECT COUNT(DISTINCT item_code) FROM billed WHERE visit_type = 'O') AS ""OPCOUNT"", " &
                "(SELECT COUNT(DISTINCT item_code) FROM billed WHERE visit_type = 'I') AS ""IPCOUNT"", " &
                "(SELECT COUNT(*) FROM (SELECT item_code FROM billed UNION SELECT item_code FROM doctor_med_fav WHERE @p4 AND owner_code = @p0) t) AS ""TotalCount""",
                DoctorCode, FromDate, ToDate, HospitalCode, IncludeFavourites)
        End Function

        ''' <summary>
        ''' Makes the medicines on the doctor's bills from FromDate to ToDate in MultiHospitalCode the doctor's favourites for
        ''' ConsultType; unless ChkIncludeFavMedi is set, the doctor's other favourites of that type go.
        ''' </summary>
        Public Sub SaveBillWiseMedFav(ByVal Medicine As MedicineDto)
            Dim values As Object() = {Medicine.DoctorCode, Medicine.FromDate, Medicine.ToDate, Medicine.MultiHospitalCode, Medicine.ConsultType, Medicine.UserCode}
            Using con As Npgsql.NpgsqlConnection = OpenConnection(), tran As Npgsql.NpgsqlTransaction = con.BeginTransaction()
                If Not Medicine.ChkIncludeFavMedi Then
                    Execute(con, BilledSql & "DELETE FROM doctor_med_fav WHERE owner_code = @p0 AND consult_type = @p4 AND item_code NOT IN (SELECT item_code FROM billed)", values)
                End If
                Execute(con, BilledSql & "INSERT INTO doctor_med_fav (owner_code, item_code, consult_type, user_code) SELECT DISTINCT @p0, item_code, @p4, @p5 FROM billed " &
                        "ON CONFLICT DO NOTHING", values)
                tran.Commit()
            End Using
        End Sub
    End Class
End Namespace
