' CLN__STD keeps shared state, so the tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
