Imports System.IO
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain

Public Class RulesTests
    Inherits DatabaseTest

    <Fact>
    Public Sub ConvertToDateTakesOnlyTextInTheFormat()
        Dim objGen As New GenFunction
        ' The value starts at 1 January 2000, so a successful parse shows up as a change to it.
        Dim dtValue As Date = #1/1/2000#
        ' Format and ConvertToDate both use the current culture's date separator, so "05/03/2013"
        ' or its local form round-trips to 5 March in any culture.
        Assert.True(objGen.ConvertToDate(Format(#3/5/2013#, "dd/MM/yyyy"), dtValue, "dd/MM/yyyy"))
        Assert.Equal(#3/5/2013#, dtValue)
        Assert.False(objGen.ConvertToDate("2013-03-06", dtValue, "dd/MM/yyyy"))
        Assert.Equal(#3/5/2013#, dtValue)
    End Sub

    <Fact>
    Public Sub SaveReleasePatientRollsBackTheWholeListWhenOneUpdateFails()
        AddRange("1")
        Dim lstRelease As New List(Of MRDReleasePatientDto) From {
            New MRDReleasePatientDto With {.BPC_BLNO = "1", .BPC_OUCODE = "T1", .BPD_DATE = #3/5/2013#},
            New MRDReleasePatientDto With {.BPC_BLNO = "bad" & vbNullChar, .BPC_OUCODE = "T1", .BPD_DATE = #3/5/2013#}}
        Dim strLog As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data", "ErrorLog.txt")
        ' Deleting the log first means the Contains check can only match a line written by this
        ' call.
        File.Delete(strLog)

        Assert.False(New MRDBlockPatientBLL().SaveReleasePatient(lstRelease))

        Assert.False(Released("1"))
        Assert.Contains("SaveReleasePatient", File.ReadAllText(strLog))
    End Sub
End Class
