Public Class FormProjectInfo
    Private Sub FormProjectInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListBoxProjectInfo.Items.Clear()
        ListBoxProjectInfo.Items.Add("Project Name : " & ProjectName)
        ListBoxProjectInfo.Items.Add("Project ID : " & projectID)
        ListBoxProjectInfo.Items.Add("Data Date : " & ProjectDataDate.Day & "/" & ProjectDataDate.Month & "/" & ProjectDataDate.Year)
        ListBoxProjectInfo.Items.Add("Start Date : " & ProjectStartDate.Day & "/" & ProjectStartDate.Month & "/" & ProjectStartDate.Year)
        ListBoxProjectInfo.Items.Add("Finish Date : " & ProjectFinishDate.Day & "/" & ProjectFinishDate.Month & "/" & ProjectFinishDate.Year)
    End Sub
End Class
