''' <summary>
''' One demographic point (row of D): the traffic-count window on table D; the DMD_ID of a new
''' point is then in getDMD_ID.
''' </summary>
Public Class frmEditDemographic
    Inherits frmEditTraffic

    Public Sub New()
        MyBase.New("D", "DMD_ID", "LATY_NUM", "LONX_NUM", "Demographic point")
    End Sub

    Public ReadOnly Property getDMD_ID As Integer
        Get
            Return _ID
        End Get
    End Property
End Class
