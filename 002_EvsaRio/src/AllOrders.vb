Imports DevExpress.XtraEditors.Controls
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports RenleTro.GalaxyTrack.FenvoVia.Core.DataAccess.LinqToSql

''' <summary>
''' Pairs with the designer partial class; both must stay in namespace EvsaRio.
''' </summary>
Public Class AllOrders

End Class
