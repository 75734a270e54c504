''' <summary>
''' Opens the Jet database file data.mdb in the program's startup folder.
''' </summary>
Module conn
    Public con As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(Application.StartupPath, "data.mdb"))
End Module
