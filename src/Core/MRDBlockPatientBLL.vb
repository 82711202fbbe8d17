Imports System.Configuration
Imports Cylaza.Sysatro.CAS.Domain
Imports Npgsql
Imports NpgsqlTypes

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Reads and releases the blocked patient-ID ranges in the PostgreSQL database named by the
    ''' CAS connection string.
    ''' </summary>
    Public Class MRDBlockPatientBLL
        Private ReadOnly strConnection As String = ConfigurationManager.ConnectionStrings("CAS").ConnectionString

        ''' <summary>
        ''' The ranges not yet released, oldest first, with the outlet's description.
        ''' </summary>
        Public Function GetBlockPatientforRelease() As DataTable
            Dim dtResult As New DataTable
            Using objConnection As New NpgsqlConnection(strConnection)
                Using objAdapter As New NpgsqlDataAdapter("SELECT B.BPC_BLNO AS ""BLK_NO"", B.BPD_DATE AS ""BPD_DATE"", B.BPC_FROM AS ""BPC_FROM"", B.BPC_TO AS ""BPC_TO"", " &
                        "O.OUC_DESC AS ""OUC_DESC"", O.OU_CODE AS ""OU_CODE"" FROM MRD_BLOCK_PATIENT B JOIN OUTLET O ON O.OU_CODE = B.BPC_OUCODE " &
                        "WHERE NOT B.BPC_RELEASED ORDER BY B.BPD_DATE, B.BPC_BLNO", objConnection)
                    objAdapter.Fill(dtResult)
                End Using
            End Using
            Return dtResult
        End Function

        ''' <summary>
        ''' Marks every listed range released in one transaction. On any failure nothing is
        ''' released, the failure is logged and False is returned.
        ''' </summary>
        Public Function SaveReleasePatient(ByVal lstRelease As List(Of MRDReleasePatientDto)) As Boolean
            Using objConnection As New NpgsqlConnection(strConnection)
                Dim objTransaction As NpgsqlTransaction = Nothing
                Try
                    objConnection.Open()
                    objTransaction = objConnection.BeginTransaction()
                    For Each objRelease In lstRelease
                        Using objCommand As New NpgsqlCommand("UPDATE MRD_BLOCK_PATIENT SET BPC_RELEASED = TRUE WHERE BPC_BLNO = @BLNO AND BPC_OUCODE = @OUCODE AND BPD_DATE = @DATE", objConnection, objTransaction)
                            objCommand.Parameters.AddWithValue("BLNO", objRelease.BPC_BLNO)
                            objCommand.Parameters.AddWithValue("OUCODE", objRelease.BPC_OUCODE)
                            objCommand.Parameters.AddWithValue("DATE", NpgsqlDbType.Date, objRelease.BPD_DATE)
                            objCommand.ExecuteNonQuery()
                        End Using
                    Next
                    objTransaction.Commit()
                    Return True
                Catch ex As Exception
                    If objTransaction IsNot Nothing Then objTransaction.Rollback()
                    Dim objGen As New GenFunction
                    objGen.AddToLogFile("Method : SaveReleasePatient , Exception: " & ex.Message, ex, "", "")
                    Return False
                End Try
            End Using
        End Function
    End Class
End Namespace
