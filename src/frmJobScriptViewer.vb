''' <summary>
''' Shows the job number and the job script lines the server returned for a submitted report
''' request (File - View job script on the report screens).
''' </summary>
Public Class frmJobScriptViewer

    ''' <summary>
    ''' Shows the script modally over owner. Without a job number and without script lines there
    ''' is nothing to show, and the user is told so instead.
    ''' </summary>
    Public Shared Sub DisplayJobScript(ByVal owner As Form, ByVal jobNumber As String, ByVal jobScript As System.Text.StringBuilder)
        If String.IsNullOrEmpty(Trim(jobNumber)) AndAlso (jobScript Is Nothing OrElse jobScript.Length = 0) Then
            MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "No job")
            Exit Sub
        End If

        Using viewer As New frmJobScriptViewer
            viewer.lblJobNumber.Text = "Job No: " & Trim(jobNumber)
            If jobScript IsNot Nothing Then viewer.txtJobScript.Text = jobScript.ToString()
            ' Focus starts on Close, so the script is not shown all selected.
            viewer.ActiveControl = viewer.btnClose
            viewer.ShowDialog(owner)
        End Using
    End Sub

End Class
