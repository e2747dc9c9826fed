''' <summary>初始委外余额装入: the opening wage balances of MIBETRO for the accounts of the outsourcing partners (KMDM.HSLBWW), kept in WWYE.</summary>
Public Class iniWWYEB
    Inherits MIBETRO.iniGZYEB

    Public Sub New()
        sYEB = "WWYE" : sKMTJ = "HSLBWW='true'" : sLei = "委外"
        Text = "初始委外余额装入"
    End Sub
End Class
