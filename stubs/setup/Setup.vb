' Stand-in for the database engine's setup program (SETUP.EXE), which can't be had here. It reads the
' NAME=value options that frmMain passes (SAPWD, Security, INSTANCENAME), reports what a setup would
' do with them, prints that and appends it to setup.log beside itself. It installs nothing.
Module Setup

    Sub Main(ByVal args As String())
        Dim vPass As String = ""
        Dim vSecu As String = ""
        Dim vIName As String = ""

        For Each arg As String In args
            Dim pos As Integer = InStr(arg, "=")
            If pos > 0 Then
                Dim value As String = Mid(arg, pos + 1)
                Select Case UCase(Left(arg, pos - 1))
                    Case "SAPWD" : vPass = value
                    Case "SECURITY" : vSecu = value
                    Case "INSTANCENAME" : vIName = value
                End Select
            End If
        Next

        Dim report As String = "Instance: " & IIf(vIName = "", "(default)", vIName) & _
            "; Authentication: " & IIf(UCase(vSecu) = "SQL", "mixed mode", "Windows only") & _
            "; SA password: " & vPass
        Console.WriteLine(report)
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "setup.log"), report & vbCrLf)
    End Sub

End Module
