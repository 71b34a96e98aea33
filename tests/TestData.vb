Imports System.Configuration
Imports MySqlConnector

''' <summary>
''' Writes the rows the tests need straight into the database that the library reaches.
''' </summary>
Module TestData
    Sub Execute(sql As String, ParamArray values() As Object)
        Using connection As New MySqlConnection(ConfigurationManager.ConnectionStrings("Miridor").ConnectionString)
            connection.Open()
            Using command As New MySqlCommand(sql, connection)
                For i = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The table Article with six rows, one inactive, and three French lookups over it: "Articles" on
    ''' ArtRefExt, "ArticlesMulti" on ArtRefExt and ArtDes, and "ArticlesDep" on ArtRefExt for SysDep "DEP1".
    ''' The match modes of the test users u1 and u2 are forgotten.
    ''' </summary>
    Sub Reset()
        Execute("CREATE TABLE IF NOT EXISTS Article (ArtRefExt VARCHAR(20) PRIMARY KEY, ArtDes VARCHAR(50), pasactif INT)")
        Execute("DELETE FROM Article")
        Execute("INSERT INTO Article VALUES ('AB100', 'Vis', 1), ('AB1000', 'Vis longue', 1), ('AB200', 'Ecrou', 1), ('XAB30', 'Rondelle', 1), ('O''BRIEN', 'Quote', 1), ('AB999', 'Inactif', 0)")
        For Each definition In {({"", "Articles", "ArtRefExt"}), ({"", "ArticlesMulti", "ArtRefExt,ArtDes"}), ({"DEP1", "ArticlesDep", "ArtRefExt"})}
            Execute("REPLACE INTO Lookup VALUES (@p0, @p1, 'FR', 'Select ArtRefExt, ArtDes From Article where pasactif=1', 'ORDER BY ArtRefExt', @p2, 'Ref,Designation')", definition(0), definition(1), definition(2))
        Next
        Execute("DELETE FROM UserParam WHERE UserName IN ('u1', 'u2')")
    End Sub
End Module
