' Lists blocked patients that can be released in a grid and lets the user tick rows and release
' them. On first load the page checks the session and binds the grid. The save button's click
' gathers the checked rows into DTOs, sends them to the business layer in one call, and then
' rebinds the grid. The save button is enabled or disabled on the client depending on whether rows
' exist, and all user feedback is sent as client script through RunScript.
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core

Imports System.Collections.Generic
Partial Public Class MRD_MRDReleasePatient
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The grid is not rebound on postbacks here, so the click handler reads the grid rows as
        ' they were posted.
        If Not IsPostBack Then
            Dim objGen As New GenFunction
            objGen.CheckSession()
            LoadBlockPatientList()
        End If
    End Sub
    ''' <summary>
    ''' Passing "Y" as fromSave suppresses the "no more items" message after a save, so only the
    ''' success message appears. Returns False only when loading throws.
    ''' </summary>
    Function LoadBlockPatientList(Optional ByVal fromSave As String = "") As Boolean
        Dim dtResult As DataTable
        Dim objDALMRDBlockPatient As New MRDBlockPatientBLL
        Try
            dtResult = objDALMRDBlockPatient.GetBlockPatientforRelease()
            ' Both branches bind the table, so an empty result clears the grid; only the save
            ' button's state and the info message differ.
            If dtResult.Rows.Count > 0 Then
                grdBlockPatientList.DataSource = dtResult
                grdBlockPatientList.DataBind()
                RunScript("$('#btSave').removeAttr('disabled');", True)
            Else
                grdBlockPatientList.DataSource = dtResult
                grdBlockPatientList.DataBind()
                RunScript("$('#btSave').attr('disabled',true);", True)
                If fromSave <> "Y" Then
                    RunScript("ShowError('Info','No more items to be displayed.');")
                End If
            End If
            Return True
        Catch ex As Exception
            Dim objGenFunction As New GenFunction
            objGenFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error',' Failed to load BlockPatientforRelease.');")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With addScriptTag the script waits for document ready, so the button exists when it is
    ''' toggled. The key joins a timestamp to the second with Rnd(1500), so scripts registered in
    ''' the same request get different keys and are not dropped as duplicates.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    Protected Sub btnRelease_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Try
            ' Success and warning messages are shown inside ReleaseBlockedPatient, so nothing is
            ' needed here. It returns False when the save fails or an exception occurs.
            If ReleaseBlockedPatient() Then

            Else
                RunScript("ShowError('Error','Release patient not updated');")
            End If
        Catch ex As Exception
            Dim objGenFun As New GenFunction
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Function ReleaseBlockedPatient() As Boolean
        Dim lstMRDReleasePatientDto As New List(Of MRDReleasePatientDto)()
        Dim objDALMRDBlockPatient As New MRDBlockPatientBLL
        Dim iReleaseCount As Integer = 0
        Try
            ' Each checked row supplies its block number and outlet code from hidden inputs, and
            ' its date label is parsed as dd/MM/yyyy into BPD_DATE.
            For Each gvrow In grdBlockPatientList.Rows
                Dim objReleasePatientDTO As New MRDReleasePatientDto
                Dim chkBoxRelease As System.Web.UI.HtmlControls.HtmlInputCheckBox
                Dim objGen As New GenFunction
                chkBoxRelease = gvrow.FindControl("chkRelease")
                If chkBoxRelease.Checked = True Then
                    objReleasePatientDTO.BPC_BLNO = CType(gvrow.FindControl("hidBLKNO"), System.Web.UI.HtmlControls.HtmlInputHidden).Value.Trim
                    objReleasePatientDTO.BPC_OUCODE = CType(gvrow.FindControl("hiOutletCode"), System.Web.UI.HtmlControls.HtmlInputControl).Value.Trim
                    objGen.ConvertToDate(CType(gvrow.FindControl("lblBPDDate"), Label).Text.Trim, objReleasePatientDTO.BPD_DATE, "dd/MM/yyyy")
                    lstMRDReleasePatientDto.Add(objReleasePatientDTO)
                    iReleaseCount = iReleaseCount + 1
                End If
            Next
            ' The save runs even when no row is ticked. If it succeeds with an empty list, a
            ' warning is shown and the grid is not reloaded.
            If objDALMRDBlockPatient.SaveReleasePatient(lstMRDReleasePatientDto) Then
                If iReleaseCount > 0 Then
                    LoadBlockPatientList("Y")
                    RunScript("ShowSuccess('Data Updated successfully')")
                Else
                    RunScript("ShowError('Warning','Patient not selected');")
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Dim objGenFun As New GenFunction
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function

End Class
