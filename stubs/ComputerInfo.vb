' Windows stand-in for My.Computer.Info, compiled in only off Windows: under Mono OSFullName is
' "Unix". This one reports a full name in the form Windows gives it, "Microsoft Windows 7
' Professional", or "Microsoft Windows XP Professional" when the environment variable
' AMIS_WINDOWS is XP.
Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Info As New WindowsComputerInfo
    End Class

    Friend Class WindowsComputerInfo
        Public ReadOnly Property OSFullName As String
            Get
                If Environment.GetEnvironmentVariable("AMIS_WINDOWS") = "XP" Then Return "Microsoft Windows XP Professional"
                Return "Microsoft Windows 7 Professional"
            End Get
        End Property
    End Class
End Namespace
