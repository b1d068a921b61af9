' WinForms/libgdiplus under Mono is not thread-safe: run tests one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
