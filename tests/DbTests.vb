Imports ComLib.DB
Imports Xunit

Public Class DbTests
    <Fact>
    Public Sub Connects_through_the_program_setting()
        Dim db As New clsDB()
        db.Connect()
        Try
            ' Passes 1 as @p0 through a PostgreSQL ::int cast, so both the connection and
            ' parameter passing are checked.
            Assert.Equal(1, CInt(db.Fill("SELECT @p0::int AS n", 1).Rows(0)("n")))
        Finally
            db.DisConnect(True)
        End Try
    End Sub
End Class
