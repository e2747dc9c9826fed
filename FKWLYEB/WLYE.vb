''' <summary>
''' 往来余额表: the account balance table of FKKMYEB for the accounts kept per trading partner
''' (KMDM.HSLBWL); its ledgers and pickers offer those accounts only.
''' </summary>
Public Class WLYE
    Inherits FKKMYEB.KMYE

    Public Sub New()
        sKMTJ = " and HSLBWL='true'"
        Text = "往来余额表"
    End Sub
End Class
