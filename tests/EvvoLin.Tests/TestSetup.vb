' The program keeps its state in shared fields (Globals, OleDbProvider's connection, the open forms), so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
