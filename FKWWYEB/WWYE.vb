''' <summary>委外余额表: the wage balance table of MIBETRO for the accounts of the outsourcing partners (KMDM.HSLBWW), whose balances FKGZJZ keeps in WWYE.</summary>
Public Class WWYE
    Inherits MIBETRO.GZYE

    Public Sub New()
        sYEB = "WWYE" : sKMTJ = "HSLBWW='true'"
        Text = "委外余额表"
    End Sub
End Class
