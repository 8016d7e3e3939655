Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub Behind_the_licence_the_start_steps_open_the_shipped_databases()
        Start()
        Assert.Equal(DataDir & "\", filePath5)
        Assert.Equal(ADODB.ObjectStateEnum.adStateOpen, CType(mCn1.State, ADODB.ObjectStateEnum))
        Assert.True(db_ver_proc())
    End Sub
End Class
