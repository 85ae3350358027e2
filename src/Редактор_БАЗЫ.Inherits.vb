Imports System.Data.SqlServerCe
Imports System.Data.SQLite

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

End Class
