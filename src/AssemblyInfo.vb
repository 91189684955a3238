''' <summary>The attributes of this program's assembly that frmMain shows.</summary>
Public Class AssemblyInfo
    ''' <summary>The assembly title, "Dodt Detector Control".</summary>
    Public ReadOnly Property Title As String
        Get
            Return My.Application.Info.Title
        End Get
    End Property
End Class
