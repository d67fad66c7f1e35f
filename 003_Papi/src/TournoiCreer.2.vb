Imports System.IO.Path
Imports System.Data.OleDb
Imports ADODB

Partial Public Class TournoiCreer
    Inherits System.Windows.Forms.Form


End Class
