''' <summary>委外日记账: the wage journal of MIBETRO for the accounts of the outsourcing partners (KMDM.HSLBWW, balances in WWYE).</summary>
Public Class WWRJZ
    Inherits MIBETRO.GZRJZ

    ''' <param name="bKMDM">True when the caller fills the journal itself (no condition dialog)</param>
    Public Sub New(ByVal bKMDM As Boolean)
        MyBase.New(bKMDM, "WWYE", "HSLBWW='true'")
        Text = "委外日记账"
    End Sub
End Class
