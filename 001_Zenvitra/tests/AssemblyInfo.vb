' Mono's WinForms crashes or hangs when test classes run in parallel.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
