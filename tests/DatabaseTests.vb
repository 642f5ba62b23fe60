Imports System.Collections
Imports System.Data
Imports clsUtilities

' clsDatabase over ODBC against the MariaDB server, user and DSN (OmrTest) that .ci/run sets up.
Public Class DatabaseTests
    ''' <summary>
    ''' Every connection uses this ODBC driver name and host, whichever mode it runs in.
    ''' </summary>
    Private Const Driver = "MariaDB Unicode"
    Private Const Host = "localhost"

    ''' <summary>
    ''' With the default driver mode the database comes from sName, and an empty sName reaches the
    ''' server with no database selected, which is how the constructor can drop and create omrtest.
    ''' In DSN mode the DSN name and credentials are set as well.
    ''' </summary>
    Private Shared Function Connect(ByVal sName As String, Optional ByVal mode As clsDatabase.ODBC_MODE = clsDatabase.ODBC_MODE.SQLDRIVER_MODE) As clsDatabase
        Dim db As New clsDatabase With {.sDBMode = mode, .sDBDriver = Driver, .sDBHost = Host, .sDBName = sName,
                                        .sDSNName = "OmrTest", .sDBUid = "omrtest", .sDBPwd = "omrtest"}
        ' The constructor's failure message points to this folder, so a missing server can be
        ' traced through the log.
        db.objLog.sLogFolderPath = Path.Combine(Path.GetTempPath(), "omrtest-db") & "\"
        Return db
    End Function

    ' A fresh database with a table and the procedure that inserts a row and returns its id.
    Public Sub New()
        ' This connects with no database so that DROP and CREATE work whether or not omrtest
        ' exists yet.
        Dim server = Connect("")
        ' The False argument accepts a statement that changes no rows. Without it a DDL statement
        ' would report failure, as the UpdateRows test shows. This first call also shows whether
        ' the server can be reached at all.
        Assert.True(server.UpdateRows("DROP DATABASE IF EXISTS omrtest", False), "no server: see " & server.objLog.sLogFolderPath)
        Assert.True(server.UpdateRows("CREATE DATABASE omrtest", False))
        ' A second clsDatabase is opened because the database name is part of each connection's
        ' settings.
        Dim db = Connect("omrtest")
        Assert.True(db.UpdateRows("CREATE TABLE students (id INT AUTO_INCREMENT PRIMARY KEY, name VARCHAR(50), score INT)", False))
        Assert.True(db.UpdateRows("CREATE PROCEDURE add_student(IN pName VARCHAR(50), IN pScore INT, OUT pId INT) " &
                                  "BEGIN INSERT INTO students (name, score) VALUES (pName, pScore); SET pId = LAST_INSERT_ID(); END", False))
    End Sub

    ''' <summary>
    ''' The name and score go in as name, value and type triples. The OUT parameter pId returns the
    ''' LAST_INSERT_ID the procedure set, which is the new row's id.
    ''' </summary>
    Private Shared Function AddStudent(ByVal db As clsDatabase, ByVal sName As String, ByVal iScore As Integer) As Integer
        Return db.InsertNewRowNReturnRowID("add_student", "pName", sName, SqlDbType.NVarChar,
                                           "pScore", iScore, SqlDbType.Int, sOutputParamName:="pId")
    End Function

    <Fact>
    Public Sub InsertThroughProcedureAddsTheRowAndGivesAnId()
        Dim db = Connect("omrtest")

        ' xUnit builds a new instance for each test, so the table is recreated and the ids start
        ' at 1.
        Assert.Equal(1, AddStudent(db, "Ann", 40))
        Assert.Equal(2, AddStudent(db, "Ben", 35))

        Dim row = db.ReturnSingleRow("SELECT name, score FROM students WHERE id = 2")
        Assert.Equal("Ben", row("name"))
        Assert.Equal(35, CInt(row("score")))
        ' When the query matches no row, ReturnSingleRow gives Nothing rather than an empty row.
        Assert.Null(db.ReturnSingleRow("SELECT name FROM students WHERE id = 3"))
    End Sub

    <Fact>
    Public Sub UpdateRowsCountsTheRowsItChanged()
        Dim db = Connect("omrtest")
        AddStudent(db, "Ann", 40)
        AddStudent(db, "Ben", 35)

        ' By default UpdateRows is True only if at least one row changed. Here both rows change,
        ' but the 'Cy' update changes none and gives False, unless the second argument is False.
        Assert.True(db.UpdateRows("UPDATE students SET score = score + 5"))
        Assert.False(db.UpdateRows("UPDATE students SET score = 0 WHERE name = 'Cy'"))
        Assert.True(db.UpdateRows("UPDATE students SET score = 0 WHERE name = 'Cy'", False))

        Dim rows = db.ReturnRows("SELECT name, score FROM students ORDER BY id")
        Assert.Equal(2, rows.Count)
        ' The scores were 40 and 35, and each goes up by 5.
        Assert.Equal(45, CInt(rows(0)("score")))
        Assert.Equal(40, CInt(rows(1)("score")))
        ' A query with no matching rows gives an empty collection, while a failing query such as
        ' an unknown column gives Nothing.
        Assert.Equal(0, db.ReturnRows("SELECT name FROM students WHERE score > 99").Count)
        Assert.Null(db.ReturnRows("SELECT nothing FROM students"))
    End Sub

    <Fact>
    Public Sub ReturnMultiTablesFillsOneTablePerQuery()
        Dim db = Connect("omrtest")
        AddStudent(db, "Ann", 40)
        AddStudent(db, "Ben", 35)
        ' Each Hashtable key becomes the name of the DataTable that holds that query's result.
        Dim queries As New Hashtable From {{"Students", "SELECT name FROM students ORDER BY name"},
                                           {"Best", "SELECT MAX(score) AS top FROM students"}}

        Dim tables = db.ReturnMultiTables(queries).Tables

        Assert.Equal(2, tables.Count)
        ' The rows are ordered by name, so Rows(1) is the second name alphabetically.
        Assert.Equal("Ben", tables("Students").Rows(1)("name"))
        Assert.Equal(40, CInt(tables("Best").Rows(0)("top")))
    End Sub

    <Fact>
    Public Sub DsnModeReachesTheSameDatabase()
        ' An empty database name still reaches omrtest here, because in DSN mode the DSN supplies
        ' the database.
        Dim db = Connect("", clsDatabase.ODBC_MODE.DSN_MODE)

        Assert.Equal(1, AddStudent(db, "Ann", 40))
        Assert.Equal("Ann", db.ReturnSingleRow("SELECT name FROM students WHERE id = 1")("name"))
        Assert.StartsWith("DSN=OmrTest;", db.sConnectionString)
    End Sub
End Class
