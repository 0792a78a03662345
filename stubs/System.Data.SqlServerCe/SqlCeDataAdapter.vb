' Stand-in for SQL Server Compact: the data adapter. Fill and Update are the common ones of
' DbDataAdapter, run through SqlCeCommand.

Public NotInheritable Class SqlCeDataAdapter
    Inherits DbDataAdapter
End Class
