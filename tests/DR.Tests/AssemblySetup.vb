' The DataRecorder keeps process-wide state (modMainDR, settings files, the UI thread): one test at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
