' The parts keep shared state (modules, the current directory, the display), so the tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
' Under Mono each test that makes a form leaves a WinForms synchronization context on its pool thread, where
' a later web request's completion would wait for ever: the update test runs before the others.
<Assembly: Xunit.TestCollectionOrderer("Tests.UpdatesFirst", "Tests")>

Public Class UpdatesFirst
    Implements Xunit.ITestCollectionOrderer

    Public Function OrderTestCollections(collections As IEnumerable(Of Xunit.Abstractions.ITestCollection)) As IEnumerable(Of Xunit.Abstractions.ITestCollection) Implements Xunit.ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) If(c.DisplayName.EndsWith(".StartTests"), 0, 1))
    End Function

End Class
