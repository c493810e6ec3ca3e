' The forms, sockets and settings under test are shared by the whole process: one test at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
