''' <summary>
''' 工资日记帐: the stock journal of ELNOTIX on the wage lines (工资表) and balances (GZYE) of the
''' accounts kept for wages (KMDM.HSLBGZ), which have no warehouses.
''' </summary>
Public Class GZRJZ
    Inherits ELNOTIX.KCRJZ

    ''' <param name="bKMDM">True when the caller fills the journal itself (no condition dialog)</param>
    Public Sub New(ByVal bKMDM As Boolean)
        MyBase.New(bKMDM)
        sMXB = "工资表" : sYEB = "GZYE" : sKMTJ = "HSLBGZ='true'"
        Text = "工资日记帐"
    End Sub

    ''' <summary>The journal of other accounts kept on 工资表: sYEB their balances, sKMTJ their condition.</summary>
    Protected Friend Sub New(ByVal bKMDM As Boolean, ByVal sYEB As String, ByVal sKMTJ As String)
        Me.New(bKMDM)
        Me.sYEB = sYEB : Me.sKMTJ = sKMTJ
    End Sub

    ''' <summary>The journal of sKMDM from month iBYue to iEYue of year iNian, every line counted.</summary>
    Public Overloads Sub FillDG(ByVal sKMDM As String, ByVal iNian As Integer, ByVal iBYue As Integer, ByVal iEYue As Integer, ByVal bAll As Boolean, ByVal bSL As Boolean, ByVal bFromTscKMDM As Boolean)
        FillDG(sKMDM, iNian, iBYue, iEYue, 0, bAll, bSL, "", False, False, bFromTscKMDM)
    End Sub
End Class
