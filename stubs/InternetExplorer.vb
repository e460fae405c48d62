' Stand-in for Internet Explorer's automation object SHDocVw.InternetExplorer (shdocvw.dll), a host
' program that can't be had here: Navigate writes the URL to standard output instead of opening it.

Namespace SHDocVw

    Public Class InternetExplorer
        Public Visible As Boolean

        Public Sub Navigate(ByVal URL As String)
            System.Console.WriteLine("Navigate: " & URL)
        End Sub
    End Class

End Namespace
