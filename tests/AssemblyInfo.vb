' The parts keep shared state (modules, the current directory, the display), so the tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
