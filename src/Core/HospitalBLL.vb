Namespace Cylaza.Sysatro.CAS.Core
    Public Class HospitalBLL
        Public Function RetrieveAsDt() As DataTable
            ' Every row of hospital is returned unfiltered. The aliases give the PascalCase column
            ' names that the callers read.
            Return Query("SELECT hospital_name AS ""HospitalName"", hospital_address1 AS ""HospitalAddress1"", hospital_address2 AS ""HospitalAddress2"", " &
                         "hospital_address3 AS ""HospitalAddress3"", hospital_address4 AS ""HospitalAddress4"", hospital_phone AS ""HospitalPhone"", " &
                         "hospital_web AS ""HospitalWeb"", hospital_email AS ""HospitalEmail"" FROM hospital")
        End Function
    End Class
End Namespace
