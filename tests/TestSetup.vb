' The programs keep their state in module globals: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
