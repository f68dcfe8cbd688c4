' The form tests share one X display and must not run at the same time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
