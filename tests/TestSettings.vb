' The program keeps its model in one shared module (Variables), so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
