Imports Xunit

<Assembly: BaseDeDatosNueva>

''' <summary>
''' Before each test the databases are loaded again from db/schema.sql and db/seed.sql, as servers.sh
''' loads them, so that no test reads what another one wrote (xunit's order of tests changes with the
''' folder the tests run from). The sessions still open on them are ended first, so that none holds a
''' table the reload drops.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public Class BaseDeDatosNuevaAttribute
    Inherits Sdk.BeforeAfterTestAttribute

    Public Overrides Sub Before(metodo As Reflection.MethodInfo)
        Dim repo = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.File.Exists(IO.Path.Combine(repo.FullName, "db", "seed.sql"))
            repo = repo.Parent
        End While
        MySqlConnector.MySqlConnection.ClearAllPools()
        Dim p = Process.Start(New ProcessStartInfo("sh", "-c ""mariadb -N -e \""SELECT CONCAT('KILL ', id, ';') FROM information_schema.processlist WHERE user = 'norlalor'\"" | mariadb -f 2>/dev/null; " &
            "mariadb -e 'DROP DATABASE IF EXISTS norlalor; DROP DATABASE IF EXISTS murano' && mariadb < db/schema.sql && mariadb norlalor < db/seed.sql""") With {
            .WorkingDirectory = repo.FullName, .UseShellExecute = False})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
    End Sub
End Class
