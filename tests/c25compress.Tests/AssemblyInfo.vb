' The form and the units share static state (clsGlobal) and one display, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
