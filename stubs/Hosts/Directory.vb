' Stand-in for the OpenWorld directory, which knows each bus component and the ERP company it
' serves. The entries are read from owdirectory.txt next to this assembly.
Namespace OpenWorld
    <ProgId("OpenWorld.Directory")> Public Class Directory
        ' sBusComponent is a distinguished name such as "cn=BSS1028, o=OpenWorld"; its cn names the
        ' component. An unknown component raises an error.
        Public Function GetCompanyNumber(ByVal sBusComponent As String) As Integer
            Dim sFile As String = Path.Combine(Path.GetDirectoryName(GetType(Directory).Assembly.Location), "owdirectory.txt")
            For Each sLine As String In File.ReadAllLines(sFile)
                Dim iSeparator As Integer = sLine.LastIndexOf(";"c)
                If Not sLine.StartsWith("#") AndAlso iSeparator > 0 AndAlso _
                   String.Equals(CommonName(sLine.Substring(0, iSeparator)), CommonName(sBusComponent), StringComparison.OrdinalIgnoreCase) Then
                    Return CInt(sLine.Substring(iSeparator + 1))
                End If
            Next
            Throw New ArgumentException("The bus component '" & sBusComponent & "' is not in the OpenWorld directory.")
        End Function

        ' "cn=BSS1028, o=OpenWorld" gives "BSS1028"; a name without cn= gives "".
        Private Shared Function CommonName(ByVal sName As String) As String
            sName = sName.Trim()
            If Not sName.StartsWith("cn=", StringComparison.OrdinalIgnoreCase) Then Return ""
            Return sName.Substring(3).Split(","c)(0).Trim()
        End Function
    End Class
End Namespace
