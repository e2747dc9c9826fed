''' <summary>往来日记账: the account journal of FKKMYEB for the accounts kept per trading partner (KMDM.HSLBWL).</summary>
Public Class WLRJZ
    Inherits FKKMYEB.KMRJZ

    ''' <param name="bKMDM">True when the caller fills the journal itself (no condition dialog)</param>
    Public Sub New(ByVal bKMDM As Boolean)
        MyBase.New(bKMDM)
        sKMTJ = " and HSLBWL='true'"
        Text = "往来日记账"
    End Sub
End Class
