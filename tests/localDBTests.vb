''' <summary>
''' The tests run localDB on new projects. One checks the store_daten return codes and stored
''' values; the other checks that opening an older file through loadedDB adds the missing columns
''' and keeps the data.
''' </summary>
Public Class localDBTests
    <Fact>
    Public Sub StoreDatenUpdatesInsertsAndRefuses()
        NewProject("Speichern")
        Assert.Equal(1, Store("Alpha"))
        Assert.Equal(2, Store("Beta"))
        ' Id 1 updates the existing row and returns 0, and the land "DEUX" is stored cut to "DEU".
        Assert.Equal(0, localDB.store_daten(1, "Alpha2", "", "10115", "Berlin", "Hauptstr.", "5", "DEUX", 0, ""))
        Assert.Equal("Alpha2", localDB.readrowDB(1).firma)
        Assert.Equal("DEU", localDB.readrowDB(1).land)

        Using answers As New Answers(DialogResult.OK)
            ' A street holding "drop " opens one warning, Store returns -1, and record 3 then
            ' reads back with the error result.
            Assert.Equal(-1, Store("x", strasse:="1; drop table daten"))
            Assert.Contains("drop ", answers.Shown.Single())
        End Using
        Assert.Equal(Form1.resultcode.error, CType(localDB.readrowDB(3).result, Form1.resultcode))

        ' The recursive select inserts ids 3 to 9999, which together with 1 and 2 makes 9999 rows,
        ' so the next Store returns -2.
        localDB.sendsql("insert into daten (daten_id) with recursive n(i) as (select 3 union all select i + 1 from n where i < 9999) select i from n")
        Assert.Equal(-2, Store("Zuviel"))
    End Sub

    <Fact>
    Public Sub CheckDBAddsTheMissingColumnsAndKeepsTheData()
        Dim file As String = ProgramFile("Alt.yfg")
        IO.File.Delete(file)
        localDB.trycreatedb(file)
        MainForm.loadedDBs = file
        ' The table is created by hand with only an id and firma1 column, as an older file would
        ' have it.
        localDB.sendsql("create table daten (daten_id integer primary key, firma1 varchar(100))")
        localDB.sendsql("insert into daten (daten_id, firma1) values (1, 'Alpha')")

        MainForm.loadedDB(file)
        Assert.Equal("Alpha", localDB.readrowDB(1).firma)
        ' The geodata columns exist only after loadedDB has added them, and "52,5" reads back as
        ' 52.5.
        localDB.store_geodata(1, "52,5", "13,4", "5843", "6891", 1, Form1.isgeocoded.queried_exact)
        Assert.Equal(52.5, localDB.readrowDB(1).x_dec)
    End Sub
End Class
