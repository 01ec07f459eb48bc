' The programs' forms share process-wide state (settings files, the UI thread): run tests one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
