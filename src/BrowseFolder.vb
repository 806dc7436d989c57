Namespace Back
    Public Class BrowseFolder
    End Class
End Namespace
