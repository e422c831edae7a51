<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AllOrders
End Class
