Imports Xunit
' The program keeps its state in modules and default form instances: run the tests one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
