''' <summary>往来明细账: the account ledger of FKKMYEB for the accounts kept per trading partner (KMDM.HSLBWL).</summary>
Public Class WLMXZ
    Inherits FKKMYEB.KMMXZ

    ''' <param name="bKMDM">True when the caller fills the ledger itself (no condition dialog)</param>
    Public Sub New(ByVal bKMDM As Boolean)
        MyBase.New(bKMDM)
        sKMTJ = " and HSLBWL='true'"
        Text = "往来明细账"
    End Sub
End Class
