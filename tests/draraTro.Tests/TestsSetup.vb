' The program keeps its project in shared module arrays, so the test classes run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
