<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>All tests share the program's forms; they are disposed after the last test, before the test domain unloads.</summary>
<CollectionDefinition("Forms")>
Public Class FormsCollection
    Implements ICollectionFixture(Of FormsCollection)
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        gate.My.MyProject.Forms.Main = Nothing
        gate.My.MyProject.Forms.tileform = Nothing
        gate.My.MyProject.Forms.MapList = Nothing
    End Sub
End Class
