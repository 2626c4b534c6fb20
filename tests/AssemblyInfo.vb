' The library keeps its connection settings in module globals, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
