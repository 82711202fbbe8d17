Imports System.Configuration
Imports Npgsql

''' <summary>
''' Each test starts and ends with an empty blocked-range table and one outlet, T1. The tests share
''' the database, so they run one at a time.
''' </summary>
<Collection("Database")>
Public MustInherit Class DatabaseTest
    Implements IDisposable

    Protected Sub New()
        Sql("DELETE FROM MRD_BLOCK_PATIENT; DELETE FROM OUTLET WHERE OU_CODE = 'T1'; INSERT INTO OUTLET VALUES ('T1', 'Test Outlet')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql("DELETE FROM MRD_BLOCK_PATIENT; DELETE FROM OUTLET WHERE OU_CODE = 'T1'")
    End Sub

    ''' <summary>Adds an unreleased range of outlet T1, dated 5 March 2013, from patient ID "P" &amp; strBlockNo &amp; "000".</summary>
    Protected Shared Sub AddRange(ByVal strBlockNo As String)
        Sql("INSERT INTO MRD_BLOCK_PATIENT (BPC_BLNO, BPC_OUCODE, BPD_DATE, BPC_FROM, BPC_TO) VALUES (@p0, 'T1', '2013-03-05', @p1, @p2)",
            strBlockNo, "P" & strBlockNo & "000", "P" & strBlockNo & "999")
    End Sub

    Protected Shared Function Released(ByVal strBlockNo As String) As Boolean
        Return CBool(Sql("SELECT BPC_RELEASED FROM MRD_BLOCK_PATIENT WHERE BPC_BLNO = @p0", strBlockNo))
    End Function

    Protected Shared Function Sql(ByVal strSql As String, ParamArray arrValues() As Object) As Object
        Using objConnection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            objConnection.Open()
            Using objCommand As New NpgsqlCommand(strSql, objConnection)
                For i = 0 To arrValues.Length - 1
                    objCommand.Parameters.AddWithValue("p" & i, arrValues(i))
                Next
                Return objCommand.ExecuteScalar()
            End Using
        End Using
    End Function
End Class
