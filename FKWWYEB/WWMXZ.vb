''' <summary>委外明细账: the wage ledger of MIBETRO for the accounts of the outsourcing partners (KMDM.HSLBWW, balances in WWYE).</summary>
Public Class WWMXZ
    Inherits MIBETRO.GZMXZ

    ''' <param name="bKMDM">True when the caller fills the ledger itself (no condition dialog)</param>
    Public Sub New(ByVal bKMDM As Boolean)
        MyBase.New(bKMDM, "WWYE", "HSLBWW='true'")
        Text = "委外明细账"
    End Sub
End Class
