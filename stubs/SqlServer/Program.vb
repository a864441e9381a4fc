Module Program
    Sub Main()
        Console.WriteLine(GetType(Npgsql.NpgsqlConnection).Assembly.FullName)
    End Sub
End Module
