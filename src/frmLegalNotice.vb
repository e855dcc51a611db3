''' <summary>
''' A form that each click on a DecisionBrowser's LbLegalNotice opens anew.
''' </summary>
Public Class frmLegalNotice

End Class
