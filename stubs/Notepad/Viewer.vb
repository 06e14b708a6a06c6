' Stand-in for Windows Notepad, the log viewer that the console's log menu runs
' (frmConsole OpenLogFile: Shell("Notepad.exe " & file)). Shows the file named on its command
' line, read-only, in a window titled with the file's name.
Module Viewer
    <STAThread> Sub Main(ByVal aArgs() As String)
        Dim sFile As String = String.Join(" ", aArgs)
        Dim oForm As New Form With {.Text = sFile.Substring(sFile.LastIndexOfAny({"/"c, "\"c}) + 1) & " - Notepad", .Width = 800, .Height = 600}
        Dim oText As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both,
                                       .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9), .Text = File.ReadAllText(sFile)}
        oForm.Controls.Add(oText)
        AddHandler oForm.Shown, Sub() oText.SelectionLength = 0
        Application.Run(oForm)
    End Sub
End Module
