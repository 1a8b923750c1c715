' Stand-in for the maker's password check of the licence dialog (frmKaniPass). The maker's scheme, by
' product IDs and password method, is not in this repository and is not rebuilt: this check refuses every
' password, so the program runs here only as a trial.
Namespace KaniPass

    Public Class KaniPassCheck

        Public Shared Function Check(ByVal strPass As String, ByVal strProductID1 As String, _
                                     ByVal strProductID2 As String, ByVal intPassHoushiki As Integer) As Boolean
            Return False
        End Function

    End Class

End Namespace
