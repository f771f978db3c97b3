Option Explicit On

Partial Public Class frmEvaluator
    Inherits System.Windows.Forms.Form

#Region "Opponents Cards"

#End Region

End Class
