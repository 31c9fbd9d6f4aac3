' Converts an old database into a new one: example.exe OLD.db NEW.db prints True or False.
Imports ARConvertDb

Module Example
    Sub Main(ByVal args() As String)
        Console.WriteLine(New clsConvert().funConvertDb("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & args(0),
                                                        "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & args(1)))
    End Sub
End Module
