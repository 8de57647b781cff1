Imports System.Data
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    Public Class HouseKeepingBLL

        ''' <summary>
        ''' The employees (EMPCODE, EMPNAME) of a module or department, narrowed by department and
        ''' designation where those are not empty.
        ''' </summary>
        Public Function GetEmployee(ByVal sModule As String, ByVal sDeptCode As String, ByVal sDesgCode As String) As DataTable
            Dim sSql As String = "SELECT EMPCODE, EMPNAME FROM EMPLOYEEMAST WHERE EMC_MODULE = @Module"
            If sDeptCode <> "" Then sSql &= " AND EMC_DEPTCODE = @DeptCode"
            If sDesgCode <> "" Then sSql &= " AND EMC_DESGCODE = @DesgCode"
            Return GetDataTable(sSql & " ORDER BY EMPNAME",
                                New NpgsqlParameter("Module", sModule),
                                New NpgsqlParameter("DeptCode", sDeptCode),
                                New NpgsqlParameter("DesgCode", sDesgCode))
        End Function

    End Class

End Namespace
