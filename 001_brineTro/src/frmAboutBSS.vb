''' <summary>
''' On load, fills the window title and labels with the localized product name, the application's
''' assembly version and the patch level from ModAPI.
''' </summary>
Public Class frmAboutBSS
    Private Sub frmAboutBSS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & GetI18NString("SLBL0501")
        lblProduct.Text = GetI18NString("SLBL0501")
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        lblPatchLevel.Text = "Patch level " & ModAPI.GetPatchLevelFromRegistry()
    End Sub
End Class
